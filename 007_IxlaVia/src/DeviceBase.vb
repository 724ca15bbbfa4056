' Models a measuring device reached over a serial or USB port and talks to it with a text command
' protocol, which can be tunnelled through an HCC hub or sent as HygroLog binary messages. Each
' public operation (Read, Write, WriteAddress, TestCommand, SearchSlave, firmware update) opens
' the port, configures the baud rate, sends its commands, reads the replies and closes the port
' again, so no connection outlives a call. Objects implementing IReadProperty or IWriteProperty
' supply command names and payloads, and DeviceMeasurement parses semicolon-separated readings
' into probe, relay and input records. Firmware updates turn Intel HEX text into merged flash
' lines and stream them with the FLA command. The DeviceID, Address and Slave setters copy their
' values into the protocol objects so those stay in sync.
Option Explicit On
Imports System.Xml.Serialization
Imports System.Xml
Imports System.IO
Imports System.ComponentModel
Imports System.Text

Public Class DeviceBase
    Private m_DeviceID As Char = " "
    Private m_DeviceBaudrate As String
    Private m_DeviceAddress As Integer = 99
    ''' <summary>
    ''' Set to True by Read and Write after a reply that matches the sent command, and to False
    ''' after a mismatching reply.
    ''' </summary>
    Private m_DeviceAvailable As Boolean = False
    Private m_DeviceIsSlave As Boolean
    Private m_PortType As Communication.ePortType
    Private m_PortAddress As String

    Private m_ProbeData As DeviceMeasurement
    Private m_Adjust As DeviceAdjust
    Private m_CommViaHCC As Boolean
    Private m_CommViaHygroLog As Boolean
    Private m_HCCProbeNumber As Integer
    ''' <summary>
    ''' Taken from the ID and address of the last matching reply in Read and Write, and exposed
    ''' through ReceiveAddress and ReceiveID.
    ''' </summary>
    Private m_ReceiveAddress As Integer
    Private m_ReceiveID As Char
    ''' <summary>
    ''' Flash range bounds handed to ReadHexFile2: data records whose absolute address lies in
    ''' [code, checksum) are flashed, and the checksum entry is written at the upper bound.
    ''' </summary>
    Private m_FlashAdress_Code As Integer
    Private m_FlashAdress_Checksum As Integer

    '''<summary>Enthält die Ascii-Protokoll-Eigenschaften</summary>
    Protected WithEvents Protocol As AsciiProtocol
    '''<summary>Enthält die HygroLog-Protokoll-Eigenschaften</summary>
    Protected WithEvents Protocol2 As BinaryProtocol

    ''' <summary>
    ''' WriteDataProgress reports the index just handled and the last index; ReadDataProgress
    ''' forwards byte counts from the ASCII protocol.
    ''' </summary>
    Public Event WriteDataProgress(ByVal WriteIndex As Integer, ByVal MaxIndex As Integer)     ' WriteProgress
    Public Event ReadDataProgress(ByVal ReadCount As Integer)     ' ReadProgress
    Protected Overloads Sub OnReadDataProgress(ByVal readCount As Integer)
        RaiseEvent ReadDataProgress(readCount)
    End Sub
    ''' <summary>
    ''' Attached through the Handles clause, so it starts receiving events whenever an AsciiProtocol
    ''' is assigned to the WithEvents field, including in the constructors.
    ''' </summary>
    Private Sub ByteReceived(ByVal Count As Integer) Handles Protocol.ReadByteProgress
        RaiseEvent ReadDataProgress(Count)
    End Sub

#Region "   Properties"

    ''' <summary>Connected to device per HCC</summary>
    <System.ComponentModel.Category("HCC")>
    Public Property CommViaHCC() As Boolean
        Get
            ' When true, every command is wrapped by MakeHCC into an HCC command for
            ' HCCProbeNumber, and the reply waits are lengthened.
            Return m_CommViaHCC
        End Get
        Set(value As Boolean)
            m_CommViaHCC = value
        End Set
    End Property

    ''' <summary>Connected to HygroLog per USB</summary>
    <System.ComponentModel.Category("HCC")>
    Public Property CommViaHygroLog() As Boolean
        Get
            ' When true, requests go out through WriteBinaryMessage instead of the ASCII protocol,
            ' yet replies are still read with the ASCII protocol; reply waits grow by 500 ms.
            Return m_CommViaHygroLog
        End Get
        Set(value As Boolean)
            m_CommViaHygroLog = value
        End Set
    End Property

    ''' <summary>HCCProbenummer</summary>
    <System.ComponentModel.Category("HCC")>
    Public Property HCCProbeNumber() As Integer
        Get
            ' Selects the sub-device behind the hub: MakeHCC puts it in front of the wrapped
            ' command as a digit for short timeouts or as a letter from 'A' for timeouts above
            ' 1000 ms, and WriteBinaryMessage passes it (plus 17 for long timeouts) in the binary
            ' header.
            Return m_HCCProbeNumber
        End Get
        Set(value As Integer)
            m_HCCProbeNumber = value
        End Set
    End Property

    ''' <summary>Porttyp (COM oder USB)</summary> 
    <System.ComponentModel.Category("Settings")>
    Public Property PortType() As Communication.ePortType
        Get
            Return m_PortType
        End Get
        Set(value As Communication.ePortType)
            m_PortType = value
        End Set
    End Property

    ''' <summary>Gerät ist Slave im Protokoll</summary>
    <System.ComponentModel.Category("Protokoll")>
    Public Property Slave() As Boolean
        Get
            Return m_DeviceIsSlave
        End Get
        Set(ByVal value As Boolean)
            ' The protocol objects keep their own copy of the flag; for slaves every sender reads
            ' a second time when the first reply is the echo of its own request.
            m_DeviceIsSlave = value
            Protocol.IsSlave = value
            ' Protocol2 stays Nothing until WriteBinaryMessage first needs it, and is then built
            ' from the current DeviceID, Address and Slave values.
            If Protocol2 IsNot Nothing Then
                Protocol2.IsSlave = value
            End If
        End Set
    End Property

    ''' <summary>Baudraten Einstellung für Schnittstelle</summary>
    <System.ComponentModel.Category("Protokoll")>
    Public Property DeviceBaudrate() As String
        Get
            ' Passed to Communication.Config each time a port is opened; both constructors start
            ' it at 19200.
            Return m_DeviceBaudrate
        End Get
        Set(ByVal value As String)
            m_DeviceBaudrate = value
        End Set
    End Property

    ''' <summary>Komunikations Portadresse für Schnittstelle COM oder USB</summary>
    <System.ComponentModel.Category("Settings")>
    Public Property PortAddress() As String
        Get
            Return m_PortAddress
        End Get
        Set(ByVal value As String)
            m_PortAddress = value
        End Set
    End Property

    ''' <summary>Verfügbare Porttypen</summary>
    <System.ComponentModel.Category("Settings"), System.Xml.Serialization.XmlIgnore, Browsable(False)>
    Public ReadOnly Property AvailablePorts() As String()
        Get
            ' COM and COM_API share the RS232 port list; any other port type yields Nothing, so
            ' callers must check before enumerating.
            If m_PortType = Communication.ePortType.COM Or m_PortType = Communication.ePortType.COM_API Then
                Return RS232.GetPortAdressses
            ElseIf m_PortType = Communication.ePortType.USB Then
                Return USB.GetPortAdressses
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>Geräteklasse ID für Protokoll</summary>
    <System.ComponentModel.Category("Protokoll")>
    Public Property DeviceID() As Char
        Get
            Return m_DeviceID
        End Get
        Set(ByVal value As Char)
            m_DeviceID = value
            Protocol.DeviceID = value
            If Protocol2 IsNot Nothing Then
                Protocol2.DeviceID = value
            End If
        End Set
    End Property

    ''' <summary>Anzahl der letzten empfangenen Bytes</summary>
    <System.ComponentModel.Category("Status")>
    Public ReadOnly Property ReceiveCount() As Integer
        Get
            ' Reads the ASCII protocol's last length, which also covers replies to HygroLog
            ' requests because those replies are read through the same protocol.
            Return Protocol.ReadLength
        End Get
    End Property

    ''' <summary>Gerätetyp Adresse der letzten Kommunikation</summary>
    <System.ComponentModel.Category("Status")>
    Public ReadOnly Property ReceiveAddress() As Integer
        Get
            ' Zero until the first matching reply of Read or Write.
            Return m_ReceiveAddress
        End Get
    End Property

    ''' <summary>Gerätetyp ID der letzten Kommunikation</summary>
    <System.ComponentModel.Category("Status")>
    Public ReadOnly Property ReceiveID() As Char
        Get
            Return m_ReceiveID
        End Get
    End Property
    ''' <summary>Geräteklassen Adresse für Protokoll</summary>
    <System.ComponentModel.Category("Protokoll")>
    Public Property Address() As Integer
        Get
            Return m_DeviceAddress
        End Get
        Set(ByVal value As Integer)
            ' The field is assigned before the conversion, and CByte throws an OverflowException
            ' for values outside 0 to 255; WriteAddress itself limits addresses to 0 to 99.
            m_DeviceAddress = value
            Protocol.Address = CByte(value)
            If Protocol2 IsNot Nothing Then
                Protocol2.Address = CByte(value)
            End If
        End Set
    End Property

    ''' <summary>Gemessene Daten</summary>
    <Browsable(False), System.Xml.Serialization.XmlIgnore>
    Public ReadOnly Property Measure() As DeviceMeasurement
        Get
            ' Created by the constructor with the requested probe count and no relays; passing it
            ' to Read fills it through SetData.
            Return m_ProbeData
        End Get
    End Property

    ''' <summary>Abgleichwerte</summary>
    <Browsable(False), System.Xml.Serialization.XmlIgnore>
    Public Property Adjust() As DeviceAdjust
        Get
            Return m_Adjust
        End Get
        Set(ByVal value As DeviceAdjust)
            m_Adjust = value
        End Set
    End Property

    ''' <summary>Flashadresse für Code anfang</summary>
    <System.ComponentModel.Category("Settings")>
    Public Property FlashAdress_Code() As Integer
        Get
            Return m_FlashAdress_Code
        End Get
        Set(ByVal value As Integer)
            m_FlashAdress_Code = value
        End Set
    End Property

    ''' <summary>Flashadresse für Code Checksumme</summary>
    <System.ComponentModel.Category("Settings")>
    Public Property FlashAdress_Checksum() As Integer
        Get
            Return m_FlashAdress_Checksum
        End Get
        Set(ByVal value As Integer)
            m_FlashAdress_Checksum = value
        End Set
    End Property

    ''' <summary>Baudrate für die Übertragung der Firmware Daten</summary>
    Public Enum UpdateBaudrate
        ''' <summary>
        ''' Values 1 to 8 are sent to the device as value minus one during a flash update and also
        ''' index the port baud table in DeviceFirmwareUpdate; Unchanged (0) skips the switch.
        ''' </summary>
        Unchanged = 0
        Baud_19200 = 1
        Baud_29000 = 2
        Baud_38400 = 3
        Baud_57600 = 4
        Baud_76800 = 5
        Baud_115200 = 6
        Baud_222200 = 7
        Baud_500000 = 8
    End Enum

    ''' <summary>Baudrate für die Übertragung der Firmware Daten</summary>
    <System.ComponentModel.Category("Settings")>
    Public Property FlashUpdateBaudrate As UpdateBaudrate
#End Region


#Region "   New"
    ''' <summary>
    ''' Erzeugt ein Device-Objekt 
    ''' </summary>
    ''' <param name="Port">Porttyp (COM, USB, Probus)</param>
    ''' <param name="PortAddress">Portadresse als String (z.B. "COM1")</param>
    ''' <param name="DeviceID">ID (alterativ "O" für Organik Sensor </param>
    ''' <param name="DeviceAddress">Geäte eigene Adresse</param>
    ''' <param name="Slave">Geräte ist Slave</param>
    ''' <param name="ProbeCount">Anzahl der Sensoren</param>
    Public Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String, ByVal DeviceID As Char, ByVal DeviceAddress As Integer, ByVal Slave As Boolean, Optional ByVal ProbeCount As Integer = 1)
        ' Flash bounds default to 1024 and &H7FE0 and the baud rate to 19200; the ASCII protocol
        ' is created here while the binary one is deferred.
        Me.m_DeviceID = DeviceID
        Me.m_DeviceBaudrate = "19200"
        Me.m_DeviceAddress = DeviceAddress
        Me.m_DeviceIsSlave = Slave
        Me.m_PortType = Port
        Me.m_PortAddress = PortAddress
        Me.m_FlashAdress_Code = 1024
        Me.m_FlashAdress_Checksum = &H7FE0

        ' Assigning the WithEvents field hooks ByteReceived, so read progress events flow from
        ' this point on.
        Me.Protocol = New AsciiProtocol(DeviceID, CType(Me.m_DeviceAddress, Byte), Slave)

        ' Probes are preallocated, and SetData grows the array when a reply holds more probe
        ' blocks.
        Me.m_ProbeData = New DeviceMeasurement(ProbeCount, 0)
        Me.m_Adjust = New DeviceAdjust
    End Sub

    ''' <summary>
    ''' Erstelle ein Device-Objekt als USB Sensor ohne Adresse
    ''' </summary>
    ''' <param name="DeviceID">Sensor Klasse</param>
    ''' <param name="ProbeCount">Anzahl der Sensoren</param>
    Public Sub New(ByVal DeviceID As Char, Optional ByVal ProbeCount As Integer = 1)
        ' Fixed USB settings for a sensor without a bus address: port '1', address 99, not a
        ' slave.
        Me.m_DeviceID = DeviceID
        Me.m_DeviceBaudrate = "19200"
        Me.m_DeviceAddress = 99
        Me.m_DeviceIsSlave = False
        Me.m_PortType = Communication.ePortType.USB
        Me.m_PortAddress = "1"
        Me.m_FlashAdress_Code = 1024
        Me.m_FlashAdress_Checksum = &H7FE0

        Me.Protocol = New AsciiProtocol(Me.m_DeviceID, CType(Me.m_DeviceAddress, Byte), False)

        Me.m_ProbeData = New DeviceMeasurement(ProbeCount, 0)
        Me.m_Adjust = New DeviceAdjust
    End Sub
#End Region

    ''' <summary>
    ''' Lets derived classes and DeviceFirmwareUpdate raise WriteDataProgress, because an event can
    ''' be raised only inside its declaring class.
    ''' </summary>
    Protected Sub OnWriteDataProgress(ByVal WriteIndex As Integer, ByVal MaxIndex As Integer)
        RaiseEvent WriteDataProgress(WriteIndex, MaxIndex)
    End Sub



    ''' <summary>Befehl in HCC Format umwandeln</summary>
    ''' <param name="Command">Daten welche umgewandelt werden sollen</param>
    ''' <param name="Data">Daten welche umgewandelt werden sollen</param>
    Protected Sub MakeHCC(ByRef Command As String, ByRef Data As String, Optional ByVal Timeout As Integer = 500)
        'Probenummer addieren und Makieren das es die Nadelnummer ist

        If Timeout > 1000 Then
            ' Timeouts above 1000 ms select the letter form: probe 0 gives 'A', probe 2 gives 'C'.
            ' With probe 2, Command 'TST' and Data '03;5;' this branch yields 'C;TST 03;5;', the
            ' digit branch '2;TST 03;5;'.
            Data = Chr(HCCProbeNumber + Asc("A")) & ";" & Command & " " & Data
        Else
            Data = Format(HCCProbeNumber, "0") & ";" & Command & " " & Data
        End If
        ' Both arguments are ByRef, so callers see Command replaced by 'HCC'; the slave echo
        ' checks that follow compare the reply against 'HCC'.
        Command = "HCC"
    End Sub

    ''' <summary>Befehl in HygroLog Format umwandeln und senden</summary>
    ''' <param name="Handle">Offene Verbindung</param>
    ''' <param name="Command">Daten welche umgewandelt werden sollen</param>
    ''' <param name="Data">Daten welche umgewandelt werden sollen</param>
    Protected Sub WriteBinaryMessage(ByVal Handle As Integer, ByVal Command As String, ByVal Data As String, Optional ByVal Timeout As Integer = 500)
        Try
            ' Built lazily from the current ID, address and slave flag; later changes to those
            ' properties are copied into it by their setters.
            If Protocol2 Is Nothing Then
                Protocol2 = New BinaryProtocol(DeviceID, CType(Address, Byte), Slave)
            End If

            ' The frame always carries the literal address '99' whatever Address holds. With
            ' Command 'HCC' and Data '2;RDD ' the text is '{ 99HCC 2;RDD ' followed by the ASCII
            ' protocol's checksum and a carriage return.
            Dim sMessage As String = "{ " & "99" & Command
            ' The comparison is true for any non-empty Data, so an empty payload adds no
            ' separating space.
            If Data > "" Then
                sMessage = sMessage & " " & Data
            End If
            sMessage = sMessage & Protocol.Checksum(sMessage) & vbCr


            Dim i As Integer
            ' Each character becomes one byte through Asc; CByte throws for a code above 255, and
            ' the Catch below logs that.
            Dim buffer(sMessage.Length - 1) As Byte
            For i = 0 To sMessage.Length - 1
                buffer(i) = CByte(Asc(sMessage(i)))
            Next

            ' The same 1000 ms threshold as in MakeHCC picks the header value: probe number plus
            ' 17 for long operations, the plain probe number otherwise.
            If Timeout > 1000 Then
                Protocol2.WriteMessage(Handle, &H2B, CByte(HCCProbeNumber + 17), buffer.Length, buffer)
            Else

                Protocol2.WriteMessage(Handle, &H2B, CByte(HCCProbeNumber), buffer.Length, buffer)
            End If
        Catch ex As Exception
            ' Errors are logged and swallowed, so the caller still goes on to read a reply and
            ' receives that read's status.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub



#Region "   Read-Function"


    Public Function Read(ByRef PropertyObject As IReadProperty) As AsciiProtocol.eCODE
        ' Defaults: 1000 ms to open the port and 800 ms to wait for the reply.
        Return Read(PropertyObject, 1000, 800)
    End Function


    Public Function Read(ByRef PropertyObject As IReadProperty, ByVal OpenTimeout As Integer) As AsciiProtocol.eCODE
        ' Keeps the 800 ms reply wait and lets the caller choose the open timeout.
        Return Read(PropertyObject, OpenTimeout, 800)
    End Function
    ''' <summary>
    ''' Liesst Daten aus Geräteklasse
    ''' </summary>
    ''' <returns>Status</returns>
    ''' <remarks>Der Befehl liesst den Wert und wertet diesen aus und speichert ihn ins Datenobjekt</remarks>
    Public Function Read(ByRef PropertyObject As IReadProperty, ByVal OpenTimeout As Integer, ByVal ReadTimeout As Integer) As AsciiProtocol.eCODE
        ' Flow: open, configure, wrap and send the read command, read the reply (twice for an
        ' echoing slave), close, then check the reply command against the lowercase read command
        ' before handing its data to SetData.
        Dim objectData As String = ""
        Dim DeviceHandle As Integer

        Try
            'Kommunikation öffnen und Devicestring senden
            DeviceHandle = IxlaVia.Communication.Open(Me.m_PortType, Me.m_PortAddress, OpenTimeout)
            ' Open yields a positive handle on success; -2 maps to PORT_BUSY and any other value
            ' to COMPORT_ERROR.
            If DeviceHandle > 0 Then
                'Ready Devicestates
                IxlaVia.Communication.Config(DeviceHandle, Me.m_DeviceBaudrate)

                ' ReadCommand is fetched by late binding on the object, so the concrete type must
                ' expose a public ReadCommand property.
                Dim Command As String = CStr(CObj(PropertyObject).ReadCommand)

                If Me.CommViaHCC Then
                    ' objectData is empty for reads, so through the hub the payload holds just the
                    ' probe prefix and the command, e.g. '2;RDD '.
                    MakeHCC(Command, objectData, 500)
                End If
                ' Each tunnel adds 500 ms: the default 800 ms becomes 1300 ms via HCC, and 1800 ms
                ' when both flags are set.
                If Me.CommViaHCC Then
                    ReadTimeout += 500
                End If
                If Me.CommViaHygroLog Then
                    ReadTimeout += 500
                End If

                If Me.CommViaHygroLog Then
                    WriteBinaryMessage(DeviceHandle, Command, objectData, 500)
                Else
                    Protocol.WriteMessage(DeviceHandle, Command, objectData)
                End If
                ' Replies are always read through the ASCII protocol, even when the request went
                ' out as a binary HygroLog message.
                Dim Response As AsciiProtocol.Response = Protocol.ReadMessage(DeviceHandle, ReadTimeout)
                'Slave Device keine Echo reception von Device-ID
                If (Me.m_DeviceIsSlave) AndAlso (Response.Status = AsciiProtocol.eCODE.SUCCESS) And (Response.Command = Command.Substring(0, 3)) Then
                    Response = Protocol.ReadMessage(DeviceHandle, ReadTimeout)
                End If

                ' Closed here and zeroed so the Finally block does not close the handle a second
                ' time.
                IxlaVia.Communication.Close(DeviceHandle)
                DeviceHandle = 0

                ' Replies name the command in lowercase: for ReadCommand 'RDD' the expected reply
                ' command is 'rdd'. The unwrapped ReadCommand is used here, not the HCC-rewritten
                ' Command.
                If (Response.Status = AsciiProtocol.eCODE.SUCCESS) And Response.Command = CStr(CObj(PropertyObject).ReadCommand).Substring(0, 3).ToLower Then
                    m_DeviceAvailable = True
                    m_ReceiveID = Response.ID
                    m_ReceiveAddress = Response.Address
                    ' A matching reply whose data is 'ERR' means the device rejected the request.
                    If Response.Data = "ERR" Then
                        Return AsciiProtocol.eCODE.DATA_ERROR
                    Else
                        PropertyObject.SetData(Response.Data)
                        Return AsciiProtocol.eCODE.SUCCESS
                    End If
                Else
                    m_DeviceAvailable = False
                    ' A well-formed reply for another command becomes DATA_ERROR; transport
                    ' failures pass their own status through.
                    If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                        Return AsciiProtocol.eCODE.DATA_ERROR
                    Else
                        Return Response.Status
                    End If
                End If

            Else
                If (DeviceHandle = -2) Then
                    Return AsciiProtocol.eCODE.PORT_BUSY
                Else
                    Return AsciiProtocol.eCODE.COMPORT_ERROR
                End If
            End If

        Catch ex As ApplicationException
            ' SetData wraps its parse errors in ApplicationException, which lands here without
            ' being logged.
            Return AsciiProtocol.eCODE.EXCEPTION_ERROR
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return AsciiProtocol.eCODE.EXCEPTION_ERROR
        Finally
            If DeviceHandle > 0 Then
                IxlaVia.Communication.Close(DeviceHandle)
            End If
        End Try
    End Function
#End Region


#Region "   Write-Function"
    ''' <summary>
    ''' Schreibe Konfiguration ins Gerät
    ''' </summary>
    ''' <returns>Status</returns>
    Public Function Write(ByRef PropertyObject As IWriteProperty, Optional ByVal ReadTimeout As Integer = -1) As AsciiProtocol.eCODE
        Dim Response As AsciiProtocol.Response
        Dim DeviceHandle As Integer
        Dim j As Integer
        ' Reply wait: 1000 ms by default, 8000 ms for DeviceAdjust, or the caller's value when it
        ' is 0 or more; ReadTimeout 2000 gives 2000 even for DeviceAdjust.
        Dim readTimeOutSec As Integer = 1000
        Dim maxTimeoutHCC As Integer = 0
        Try
            Response.Command = ""
            Response.Data = ""
            If TypeOf PropertyObject Is DeviceAdjust Then readTimeOutSec = 8000
            If ReadTimeout >= 0 Then readTimeOutSec = ReadTimeout
            ' Either tunnel adds a flat 500 ms to every reply wait; both together still add 500.
            If Me.CommViaHCC Then maxTimeoutHCC = 500
            If Me.CommViaHygroLog Then maxTimeoutHCC = 500

            'Kommunikation öffnen und Devicestring senden
            DeviceHandle = IxlaVia.Communication.Open(Me.m_PortType, Me.m_PortAddress, 1000)
            If DeviceHandle > 0 Then
                'Ready Devicestates
                IxlaVia.Communication.Config(DeviceHandle, Me.m_DeviceBaudrate)

                ' WriteCommand and GetData are parallel arrays: command i is sent with payload i,
                ' so GetData needs at least as many entries as WriteCommand.
                Dim Commands As String() = PropertyObject.WriteCommand
                Dim Datas As String() = PropertyObject.GetData
                Dim i As Integer
                For i = 0 To Commands.Length - 1

                    If Me.CommViaHCC Then
                        ' MakeHCC rewrites Commands(i) and Datas(i) in place, and readTimeOutSec
                        ' decides the prefix form, so DeviceAdjust's 8000 ms yields the letter
                        ' form.
                        MakeHCC(Commands(i), Datas(i), readTimeOutSec)
                    End If

                    j = i
                    ' Raised before each send with the zero-based index and the last index: three
                    ' commands give 0 of 2, 1 of 2 and 2 of 2.
                    RaiseEvent WriteDataProgress(j, Commands.Length - 1)

                    If Me.CommViaHygroLog Then
                        WriteBinaryMessage(DeviceHandle, Commands(j), Datas(j), readTimeOutSec)
                    Else
                        Protocol.WriteMessage(DeviceHandle, Commands(j), Datas(j))
                    End If
                    Response = Protocol.ReadMessage(DeviceHandle, readTimeOutSec + maxTimeoutHCC)

                    If (Me.m_DeviceIsSlave) AndAlso (Response.Status = AsciiProtocol.eCODE.SUCCESS) And (Response.Command = Commands(i).Substring(0, 3)) Then
                        Response = Protocol.ReadMessage(DeviceHandle, readTimeOutSec + maxTimeoutHCC)
                    End If

                    ' A step passes with SUCCESS, data 'OK' and a matching lowercase command (any
                    ' command when the sent one was rewritten to 'HCC'); the first failing step
                    ' ends the loop.
                    If Response.Status = AsciiProtocol.eCODE.SUCCESS AndAlso (Commands(j) = "HCC" Or Response.Command = Commands(j).Substring(0, 3).ToLower) AndAlso Response.Data = "OK" Then
                        If j < Commands.Length - 1 Then
                            ' A 50 ms pause between commands, none after the last.
                            System.Threading.Thread.Sleep(50)
                        End If
                        Continue For
                    Else
                        Exit For
                    End If
                Next
                ' Reports completion even when the loop stopped early.
                RaiseEvent WriteDataProgress(Commands.Length - 1, Commands.Length - 1)
                IxlaVia.Communication.Close(DeviceHandle)
                DeviceHandle = 0
                ' The last response decides the result; after an early exit that is the failing
                ' step's reply.
                If Response.Status = AsciiProtocol.eCODE.SUCCESS And (Commands(j) = "HCC" Or Response.Command = Commands(j).Substring(0, 3).ToLower) Then
                    ' A matching reply without 'OK' still records ID, address and availability,
                    ' but the result is DATA_ERROR.
                    If Response.Data <> "OK" Then
                        Write = AsciiProtocol.eCODE.DATA_ERROR
                    End If
                    m_ReceiveID = Response.ID
                    m_ReceiveAddress = Response.Address
                    m_DeviceAvailable = True
                ElseIf Response.Command.ToLower = "err" Then
                    Return AsciiProtocol.eCODE.DATA_ERROR
                Else
                    m_DeviceAvailable = False
                    If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                        Return AsciiProtocol.eCODE.DATA_ERROR
                    End If
                    Return Response.Status
                End If
            Else
                If (DeviceHandle = -2) Then
                    Return AsciiProtocol.eCODE.PORT_BUSY
                Else
                    Return AsciiProtocol.eCODE.COMPORT_ERROR
                End If
            End If

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return AsciiProtocol.eCODE.EXCEPTION_ERROR
        Finally
            If DeviceHandle > 0 Then
                IxlaVia.Communication.Close(DeviceHandle)
            End If
        End Try
    End Function

    ''' <summary>Schreibt die angegebene Geräteadresse in den Sensor</summary>
    ''' <param name="SerialNumber">serial number</param>
    ''' <param name="Address">Neue Adresse 0-99</param>
    ''' <returns>Code welcher die Aktion beschreibt</returns>
    Public Function WriteAddress(ByVal SerialNumber As String, ByVal Address As Integer) As AsciiProtocol.eCODE
        Dim DeviceHandle As Integer
        Dim Response As AsciiProtocol.Response

        Try
            Response.Command = ""
            Response.Data = ""
            ' Addresses outside 0 to 99 are rejected before the port is opened.
            If (Address < 0 Or Address > 99) Then
                Return AsciiProtocol.eCODE.UNKNOWN_ERROR
            End If
            'Kommunikation öffnen und Devicestring senden
            DeviceHandle = IxlaVia.Communication.Open(Me.m_PortType, Me.m_PortAddress, 1000)
            If DeviceHandle > 0 Then
                'Ready Devicestates
                IxlaVia.Communication.Config(DeviceHandle, Me.m_DeviceBaudrate)

                ' Shorter serial numbers are left-padded with zeros to ten characters; longer ones
                ' pass unchanged.
                SerialNumber = SerialNumber.PadLeft(10, "0"c)

                Dim command As String = "REN"
                ' Serial '12345' and address 7 give the payload '0000012345;7;'.
                Dim Data As String = SerialNumber & ";" & Address & ";"
                If Me.CommViaHCC Then MakeHCC(command, Data, 500)

                If Me.CommViaHygroLog Then
                    ' With 800 ms the HygroLog header uses the short-timeout form, since 800 is
                    ' not above 1000.
                    WriteBinaryMessage(DeviceHandle, command, Data, 800)
                Else
                    Protocol.WriteMessage(DeviceHandle, command, Data)
                End If
                Response = Protocol.ReadMessage(DeviceHandle, 1000)
                If (Me.m_DeviceIsSlave) AndAlso (Response.Status = AsciiProtocol.eCODE.SUCCESS) And (Response.Command = command.Substring(0, 3)) Then
                    Response = Protocol.ReadMessage(DeviceHandle, 1000)
                End If

                IxlaVia.Communication.Close(DeviceHandle)
                DeviceHandle = 0

                If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                    ' Success needs the reply command 'ren' together with data 'OK'.
                    If Response.Data = "OK" And Response.Command = "ren" Then
                        ' Through the hub the reply address is not adopted; on a direct link
                        ' Address takes it, which also updates the protocol objects.
                        If Not Me.CommViaHCC Then
                            Me.Address = Response.Address
                        End If
                        Return AsciiProtocol.eCODE.SUCCESS
                    Else
                        Return AsciiProtocol.eCODE.DATA_ERROR
                    End If
                Else
                    Return Response.Status
                End If
            Else
                If (DeviceHandle = -2) Then
                    Return AsciiProtocol.eCODE.PORT_BUSY
                Else
                    Return AsciiProtocol.eCODE.COMPORT_ERROR
                End If
            End If

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return AsciiProtocol.eCODE.EXCEPTION_ERROR
        Finally
            If DeviceHandle > 0 Then
                IxlaVia.Communication.Close(DeviceHandle)
            End If
        End Try
    End Function

#End Region

#Region "   TestCommand"
    ''' <summary>
    ''' Teste Funktionen eines Sensors
    ''' </summary>
    ''' <returns>Status und quittierbefehle als Object-Property</returns>
    ''' <remarks>Je nach Befehl kann die Ausführung mehr als 1 Sekunden dauern</remarks>
    Public Function TestCommand(ByRef TestParameter As ITestCommand, Optional ByVal addDelay As Integer = 0) As AsciiProtocol.eCODE
        Dim DeviceHandle As Integer
        Dim Response As AsciiProtocol.Response

        Dim ReadTimeOutSec As Integer = 400
        Try
            'Kommunikation öffnen und Devicestring senden
            DeviceHandle = IxlaVia.Communication.Open(Me.PortType, PortAddress, 1000)
            If DeviceHandle > 0 Then
                'Ready Devicestates
                IxlaVia.Communication.Config(DeviceHandle, Me.DeviceBaudrate)
                ' TestDelay is the reply wait in milliseconds; 0 means the test gives no answer
                ' and nothing is read.
                ReadTimeOutSec = TestParameter.TestDelay

                Dim Command As String = "TST"
                ' The test number gets two digits: TestNumber 3 with Parameter '5' gives '03;5;'.
                Dim Datas As String = Format(TestParameter.TestNumber, "00") & ";" & TestParameter.Parameter & ";"
                ' The wait before any additions picks the HCC prefix form, so delays above 1000 ms
                ' use the letter form.
                If Me.CommViaHCC Then MakeHCC(Command, Datas, ReadTimeOutSec)

                ' HCC adds 400 ms when a reply is expected and HygroLog always adds 500, so a zero
                ' delay over HygroLog still reads for 500 ms. A 1500 ms delay via HCC with
                ' addDelay 100 gives 2000.
                If Me.CommViaHCC And ReadTimeOutSec > 0 Then ReadTimeOutSec += 400
                If Me.CommViaHygroLog Then ReadTimeOutSec += 500
                ReadTimeOutSec += addDelay

                If Me.CommViaHygroLog Then
                    WriteBinaryMessage(DeviceHandle, Command, Datas, ReadTimeOutSec)
                Else
                    Protocol.WriteMessage(DeviceHandle, Command, Datas)
                End If
                If (ReadTimeOutSec > 0) Then
                    Response = Protocol.ReadMessage(DeviceHandle, ReadTimeOutSec)
                    If (Me.m_DeviceIsSlave) AndAlso (Response.Status = AsciiProtocol.eCODE.SUCCESS) And (Response.Command = Command.Substring(0, 3)) Then
                        Response = Protocol.ReadMessage(DeviceHandle, ReadTimeOutSec)
                    End If
                End If
                IxlaVia.Communication.Close(DeviceHandle)
                DeviceHandle = 0
                ' A total of exactly 0 lands here: Result gets one placeholder entry and the call
                ' reports SUCCESS without reading.
                If ReadTimeOutSec = 0 Then
                    ReDim TestParameter.Result(0)
                    TestParameter.Result(0) = "[Test has no Answer]"
                    Response.Status = AsciiProtocol.eCODE.SUCCESS
                ElseIf Response.Status = AsciiProtocol.eCODE.SUCCESS AndAlso Response.Command = "tst" Then
                    Dim data() As String = Response.Data.Split(";"c)
                    ReDim TestParameter.Result(data.Length - 1)
                    Dim i As Integer
                    For i = 0 To data.Length - 1
                        TestParameter.Result(i) = data(i)
                    Next
                End If
            Else
                ' Every open failure, COM errors included, is reported here as PORT_BUSY.
                Response.Status = AsciiProtocol.eCODE.PORT_BUSY
            End If
            Return Response.Status

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return AsciiProtocol.eCODE.EXCEPTION_ERROR
        Finally
            If DeviceHandle > 0 Then
                IxlaVia.Communication.Close(DeviceHandle)
            End If
        End Try
    End Function
#End Region

#Region "   SearchSlave"
    ''' <summary>Schreibt die angegebene Geräteadresse in den Sensor</summary>
    ''' <param name="Mode">Ermittlungsart 0=alle dürfen fragen 1=nur gesuchte</param>
    ''' <returns>Code welcher die Aktion beschreibt</returns>
    Public Function SearchSlave(ByVal Mode As Integer, ByRef SerialNumbers As String()) As AsciiProtocol.eCODE
        Dim DeviceHandle As Integer
        Dim command As String
        Dim Data As String
        Dim i As Integer
        ' Declaring buffer(768) gives 769 bytes for the raw answers.
        Dim buffer(768) As Byte

        Try
            'Kommunikation öffnen und Devicestring senden
            DeviceHandle = IxlaVia.Communication.Open(Me.m_PortType, Me.m_PortAddress, 1000)
            If DeviceHandle > 0 Then
                'Ready Devicestates
                IxlaVia.Communication.Config(DeviceHandle, Me.m_DeviceBaudrate)
                command = "SRC"
                ' Mode is written in plain digits, e.g. Mode 1 gives '1;'.
                Data = Format(Mode, "0") & ";"
                ' Sent straight through the ASCII protocol, without the HCC or HygroLog handling
                ' that the other commands apply.
                Protocol.WriteMessage(DeviceHandle, command, Data)

                ' Raw bytes are collected for 2500 ms rather than one parsed reply, so every frame
                ' that arrives in that window is kept.
                Dim iLength As Integer = IxlaVia.Communication.Read(DeviceHandle, buffer, 2500)
                IxlaVia.Communication.Close(DeviceHandle)
                DeviceHandle = 0

                ' Fewer than 12 bytes cannot hold a single 12-byte frame.
                If iLength < 12 Then
                    Return AsciiProtocol.eCODE.DATA_ERROR
                Else
                    ' Scans every position for a 12-byte frame that starts with byte 123 and ends
                    ' with byte 125 (ASCII braces), and takes the ten bytes between them as a
                    ' serial number.
                    For i = 0 To buffer.Length - 12
                        If (buffer(i) = 123 And buffer(i + 11) = 125) Then
                            'ASCII-Daten  konvertiere in einzelne Variablen
                            If SerialNumbers Is Nothing Then
                                ReDim SerialNumbers(0)
                            Else
                                ' The array grows by one per frame and keeps its earlier entries,
                                ' so results are appended to whatever SerialNumbers already held.
                                ReDim Preserve SerialNumbers(SerialNumbers.Length)
                            End If
                            Dim ascii As New System.Text.ASCIIEncoding()
                            SerialNumbers(SerialNumbers.Length - 1) = ascii.GetString(buffer, i + 1, 10)
                        End If
                    Next
                End If
            Else
                If (DeviceHandle = -2) Then
                    Return AsciiProtocol.eCODE.PORT_BUSY
                Else
                    Return AsciiProtocol.eCODE.COMPORT_ERROR
                End If
            End If
        Catch ex As Exception
            ' Closes and zeroes the handle here so the Finally block skips a second close.
            IxlaVia.Communication.Close(DeviceHandle)
            DeviceHandle = 0
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return AsciiProtocol.eCODE.EXCEPTION_ERROR
        Finally
            If DeviceHandle > 0 Then
                IxlaVia.Communication.Close(DeviceHandle)
            End If
        End Try
    End Function

#End Region


    ''' <summary>
    ''' Fills the Size bytes of Data at Offset with spaces, then encodes only as many whole
    ''' characters of Value as fit in Size bytes of UTF-8, so the next field stays untouched.
    ''' </summary>
    Protected Shared Sub SetText(ByVal Data As Byte(), ByVal Value As String, ByVal Offset As Integer, ByVal Size As Integer)
        ' Starts from at most Size characters and drops one at a time until the UTF-8 length fits:
        ' 'Grüße' with Size 4 tries 'Grüß' (6 bytes), then 'Grü' (4 bytes).
        Dim n As Integer = Math.Min(Value.Length, Size)
        Do While System.Text.Encoding.UTF8.GetByteCount(Value.Substring(0, n)) > Size
            n -= 1
        Loop
        ' The whole field is space-filled first, so shorter text leaves trailing spaces instead of
        ' old bytes; Offset + Size must stay within Data.
        For i As Integer = Offset To Offset + Size - 1
            Data(i) = 32
        Next
        ' Encodes exactly the n characters measured above, so the write stays inside Offset +
        ' Size.
        System.Text.Encoding.UTF8.GetBytes(Value, 0, n, Data, Offset)
    End Sub

#Region "   Load and Save"

    ''' <summary>
    ''' Serializes with the object's runtime type, so a derived class keeps its own public
    ''' properties; members marked XmlIgnore, such as Measure and Adjust, are left out.
    ''' </summary>
    Public Shared Sub SaveToXML(ByVal Filename As String, ByRef SerializableObject As Object)
        Dim xmlWriter As XmlTextWriter = Nothing
        Try
            Dim w As New XmlSerializer(SerializableObject.GetType)
            ' A Nothing encoding makes XmlTextWriter write UTF-8.
            xmlWriter = New XmlTextWriter(Filename, Nothing)

            xmlWriter.Formatting = Formatting.Indented
            xmlWriter.Indentation = 4
            xmlWriter.IndentChar = " "c

            w.Serialize(xmlWriter, SerializableObject)
            xmlWriter.Close()

        Catch ex As Exception
            ' Errors are logged rather than thrown, so the caller cannot tell whether the file was
            ' written.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        Finally
            If xmlWriter IsNot Nothing Then
                ' Closes the writer after a failure; after a successful Close the state is already
                ' Closed and nothing more happens.
                If xmlWriter.WriteState <> WriteState.Closed Then xmlWriter.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The ByRef object serves twice: its runtime type selects the serializer, and on success it is
    ''' replaced by the deserialized instance. A missing file or an error leaves it as passed and
    ''' the function returns False.
    ''' </summary>
    Public Shared Function LoadFromXML(ByVal Filename As String, ByRef SerializableObject As Object) As Boolean
        Dim r As XmlSerializer
        Dim xmlReader As XmlTextReader = Nothing

        Try
            If File.Exists(Filename) Then
                r = New XmlSerializer(SerializableObject.GetType)
                xmlReader = New XmlTextReader(Filename)

                SerializableObject = r.Deserialize(xmlReader)
                xmlReader.Close()
                Return True
            End If
        Catch ex As InvalidOperationException
            ' XmlSerializer reports malformed or mismatching XML as InvalidOperationException;
            ' that is treated as a plain load failure without logging.
            Return False
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        Finally
            If xmlReader IsNot Nothing Then
                If xmlReader.ReadState <> ReadState.Closed Then xmlReader.Close()
            End If
        End Try
    End Function

#End Region


#Region "   Hexfile extractor"
    ''' <summary>
    ''' Expects the stripped layout 'LLAAAA…' built by ReadHexFile2 and parses the four address
    ''' digits as hex: '100410…' gives &amp;H0410 = 1040. On a parse error it logs and returns 0.
    ''' </summary>
    Private Function GetAddress(ByVal Line As String) As UInt16
        Try
            Return CUShort("&H" & Line.Substring(2, 4))
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Sums the data bytes after the six-character count and address header without truncating:
    ''' '020400ABCD' gives &amp;HAB + &amp;HCD = 376. Line.Length / 2 - 4 is the index of the last
    ''' data byte.
    ''' </summary>
    Private Function CalcChecksum(ByVal Line As String) As Integer
        Try
            Dim i As Integer
            CalcChecksum = 0
            For i = 0 To CInt(Line.Length / 2 - 4)
                Dim hex As String = Line.Substring(i * 2 + 6, 2)
                CalcChecksum += CInt(Val("&H" & hex))
            Next
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function


    ''' <summary>
    ''' Turns Intel HEX text into FLA payloads: segment records become 'P' entries, data records
    ''' inside [flashAddrCode, flashAddrChecksum) are stripped to 'LLAAAA' plus data and merged, and
    ''' a closing '04' entry carries the checksum. Returns True when a record of a type other than
    ''' 00 or 02 ends the scan; running out of lines, a malformed data record or an exception
    ''' returns False.
    ''' </summary>
    Private Function ReadHexFile2(ByRef StringList As List(Of String), ByVal hexData As String, ByVal maxLineLength As Integer, ByVal flashAddrCode As Integer, ByVal flashAddrChecksum As Integer) As Boolean
        Dim sr As StringReader = Nothing
        Dim line As String
        Dim Checksum As Integer = 0
        Dim size As Integer = 0
        Dim Portadresse As Integer = 0
        Dim LastAddress As Integer

        Try
            ReadHexFile2 = False

            ' The list is replaced, not appended to, so any list the caller passed in is dropped.
            StringList = New List(Of String)
            StringList.Clear()

            sr = New StringReader(hexData)

            While (sr.Peek() >= 0)
                line = sr.ReadLine
                ' The record type sits at characters 7 and 8 of ':LLAAAATT…'.
                If line.Substring(7, 2) = "02" Then
                    ' Type 02 sets the segment base: ':020000021000EC' adds 'P1000' and sets the
                    ' base to &H1000 * 16 = &H10000, which is added to later record addresses for
                    ' the range test.
                    StringList.Add("P" & line.Substring(9, 4))
                    Portadresse = CInt("&H" & line.Substring(9, 4)) * 16
                ElseIf line.Substring(7, 2) = "00" Then
                    ' A data record that does not start with ':' or is shorter than 11 characters
                    ' stops the scan, leaving the result False.
                    If line(0) <> ":" Or line.Length < 11 Then Exit While
                    ' Dropping the trailing checksum, the record type and the colon turns
                    ' ':10040000<data>CC' into '100400<data>'.
                    line = line.Remove(line.Length - 2)
                    line = line.Remove(7, 2)
                    line = line.Remove(0, 1)
                    ' The range test uses the absolute address (segment base plus record address),
                    ' while the stored entries keep the 16-bit record address.
                    If (GetAddress(line) + Portadresse >= flashAddrCode And GetAddress(line) + Portadresse < flashAddrChecksum) Then
                        ' Checksum and size cover in-range data bytes, e.g. size grows by 16 for a
                        ' full record.
                        Checksum += CalcChecksum(line)
                        size += CInt(line.Length / 2 - 3)
                        ' 38 characters is a full 16-byte record (6 header plus 32 hex digits); a
                        ' short record, or any record following a short entry, starts a new entry
                        ' instead of merging.
                        If StringList.Count = 0 OrElse line.Length < (16 + 18 + 4) OrElse StringList(StringList.Count - 1).Length < (16 + 18 + 4) Then
                            StringList.Add(line)
                            LastAddress = GetAddress(line)
                        ElseIf (StringList.Count > 0 AndAlso GetAddress(line) = LastAddress + 16) And CInt("&h" & StringList(StringList.Count - 1).Substring(0, 2)) < maxLineLength Then
                            ' The new record loses its header and the previous entry's two-digit
                            ' count is replaced by count + 16 in hex, so '10…' becomes '20…' with
                            ' the new data appended.
                            Dim BytesInLastString As Integer = CInt("&h" & StringList(StringList.Count - 1).Substring(0, 2))
                            line = line.Remove(0, 6)
                            StringList(StringList.Count - 1) = StringList((StringList.Count) - 1).Remove(0, 2)
                            StringList((StringList.Count) - 1) = Format(BytesInLastString + 16, "X2") & StringList((StringList.Count) - 1) & line
                            ' LastAddress follows the most recently merged record, not the start
                            ' of the entry.
                            LastAddress += 16
                        Else
                            StringList.Add(line)
                            LastAddress = GetAddress(line)
                        End If
                    End If
                Else
                    ' Any other record type, such as the end-of-file record, ends the scan as a
                    ' success.
                    ReadHexFile2 = True
                    Exit While
                End If
            End While
            sr.Close()

            ' Bytes of the range that the file does not supply count as 255 each, then the sum is
            ' reduced modulo 65536. For the range 1024 to &H7FE0 (31712 bytes) with 16 data bytes
            ' summing 1000, this is 1000 + 31696 * 255 = 8083480, which leaves 22552, or &H5818.
            Checksum = (Checksum + ((flashAddrChecksum - flashAddrCode - size) * 255)) Mod 65536

            ' Closing entry: '04', the checksum address in hex without padding, the checksum
            ' padded to four hex digits, and 'FFFF'; the numbers above give '047FE05818FFFF'.
            StringList.Add("04" & Format(flashAddrChecksum And 65535, "X") & (Format(Checksum Mod 65536, "X")).PadLeft(4, "0"c) & "FFFF")

        Catch ex As Exception
            If sr IsNot Nothing Then
                sr.Close()
            End If
            ReadHexFile2 = False
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>Startet die Flash Updates Ohne Containerdaten. 
    ''' Diese Methode ist für normale nach 2014 produzierte Geräte gedacht.
    ''' WICHTIG kann nur auf nicht spezifische Geräte angewendet werden</summary>
    ''' <param name="fileName">Rof oder Hexfile welche in Flash geschrieben werden soll.</param>
    ''' <returns>success</returns>
    Public Overridable Overloads Function FirmwareUpdate(ByVal fileName As String) As Boolean
        Try
            ' Extensions are compared in lowercase. '.rof' goes through FirmwareContainer, whose
            ' values may override the flash range; '.hex' uses this device's range, a 48-byte line
            ' limit and start character 'S'; other extensions return False.
            If IO.Path.GetExtension(fileName).ToLower = ".rof" Then
                Dim firmware As FirmwareContainer = FirmwareContainer.LoadFromFile(fileName)
                Return Me.FirmwareUpdate(firmware)
            ElseIf IO.Path.GetExtension(fileName).ToLower = ".hex" Then
                Dim allLines As String = System.IO.File.ReadAllText(fileName)
                Dim strList As List(Of String) = Nothing
                ' A parse that returns False (no end record reached) skips the update.
                If Me.ReadHexFile2(strList, allLines, 48, Me.FlashAdress_Code, Me.FlashAdress_Checksum) Then
                    Return Me.DeviceFirmwareUpdate(strList, "S"c)
                End If
            End If
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
        Return False
    End Function

    ''' <summary>Startet die Flash Updates Ohne Containerdaten. 
    ''' Diese Methode ist für normale nach 2014 produzierte Geräte gedacht.
    ''' WICHTIG kann nur auf nicht spezifische Geräte angewendet werden</summary>
    ''' <param name="fileName">Rof oder Hexfile welche in Flash geschrieben werden soll.</param>
    ''' <param name="data">Bytes welche die Daten beinhalten</param>
    ''' <returns>success</returns>
    Public Overridable Overloads Function FirmwareUpdate(ByVal fileName As String, ByVal data As Byte()) As Boolean
        Try
            If IO.Path.GetExtension(fileName).ToLower = ".rof" Then
                Dim firmware As FirmwareContainer = FirmwareContainer.LoadFromStream(data)
                Return Me.FirmwareUpdate(firmware)
            ElseIf IO.Path.GetExtension(fileName).ToLower = ".hex" Then
                ' The bytes are decoded as ASCII text and then parsed like the file-based
                ' overload.
                Dim allLines As String = System.Text.Encoding.ASCII.GetString(data)
                Dim strList As List(Of String) = Nothing
                If Me.ReadHexFile2(strList, allLines, 48, Me.FlashAdress_Code, Me.FlashAdress_Checksum) Then
                    Return Me.DeviceFirmwareUpdate(strList, "S"c)
                End If
            End If
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
        Return False
    End Function

    ''' <summary>Startet die Flash Updates mit Containerdaten. 
    ''' Der überschreibt die Geräteeinstellungen mit Containerdaten wie Checksumme und Codestart wenn diese nur angegeben werden 
    ''' Zusätzlich borgt sich die Funktion die Daten aus dem Geräteparameter</summary>
    ''' <param name="data">Container mit den Firmwaredaten welche in die Sensoren geschrieben werden sollen.</param>
    ''' <returns>success</returns>
    Public Overridable Overloads Function FirmwareUpdate(ByVal data As FirmwareContainer) As Boolean
        Try
            ' Container addresses override the device settings only when greater than zero.
            Dim chechsumAddr As Integer = Me.FlashAdress_Checksum
            Dim codeAddr As Integer = Me.FlashAdress_Code
            If data.FlashAdress_Code > 0 Then
                codeAddr = data.FlashAdress_Code
            End If
            If data.FlashAdress_Checksum > 0 Then
                chechsumAddr = data.FlashAdress_Checksum
            End If

            Dim result As Boolean = False
            Dim strList As List(Of String) = Nothing

            'Daten assen in Device Liste umwandeln
            If data.StartChar = "S" Then
                ' 'S' merges up to 48 bytes per line; 'L' uses the container's limit raised to at
                ' least 48, and that raised value is written back into the container.
                result = Me.ReadHexFile2(strList, data.FirmwareData, 48, codeAddr, chechsumAddr)
            ElseIf data.StartChar = "L" Then
                If data.MaxLineLenght < 48 Then
                    data.MaxLineLenght = 48
                End If
                result = Me.ReadHexFile2(strList, data.FirmwareData, data.MaxLineLenght, codeAddr, chechsumAddr)
            Else
                ' Any other start character returns before the port is opened.
                Return False
            End If
            If result Then
                ' The start character is also sent as the payload of the FLA initialisation.
                Return Me.DeviceFirmwareUpdate(strList, data.StartChar)
            Else
                Return False
            End If
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Runs the flash sequence on one open connection: FLA initialisation with the start character,
    ''' an optional baud switch, erase 'E', one FLA per list entry, then 'R'. Each stage runs when
    ''' the previous response was SUCCESS, and the result is True when the last response is SUCCESS.
    ''' </summary>
    Private Function DeviceFirmwareUpdate(ByVal writeData As List(Of String), ByVal startChar As Char) As Boolean
        Dim DeviceHandle As Integer
        Dim Response As AsciiProtocol.Response
        Dim i As Integer
        Try
            DeviceFirmwareUpdate = False

            Response.Status = AsciiProtocol.eCODE.UNDEFINED
            'Kommunikation öffnen und Devicestring senden
            DeviceHandle = IxlaVia.Communication.Open(PortType, PortAddress, 10)
            If DeviceHandle > 0 Then
                'Ready Devicestates
                IxlaVia.Communication.Config(DeviceHandle, Me.m_DeviceBaudrate)

                'Flash Initialisieren
                Dim command As String = "FLA"
                Dim Data As String = startChar & ";"
                If Me.CommViaHCC Then MakeHCC(command, Data, 4000)

                ' A 200 ms pause precedes each control command.
                System.Threading.Thread.Sleep(200)

                If Me.CommViaHygroLog Then
                    WriteBinaryMessage(DeviceHandle, command, Data, 500)
                Else
                    Protocol.WriteMessage(DeviceHandle, command, Data)
                End If
                Response = Protocol.ReadMessage(DeviceHandle, 4000)

                If (Me.m_DeviceIsSlave) AndAlso (Response.Status = AsciiProtocol.eCODE.SUCCESS) And (Response.Command = command.Substring(0, 3)) Then
                    Response = Protocol.ReadMessage(DeviceHandle, 4000)
                End If

                'Wenn Flash aktiv ist und Baudrate geändert werden soll 
                If Response.Status = AsciiProtocol.eCODE.SUCCESS AndAlso Me.FlashUpdateBaudrate > 0 AndAlso Me.PortType = Communication.ePortType.USB AndAlso Me.m_DeviceIsSlave = False Then
                    ' Applies to USB, non-slave links with FlashUpdateBaudrate above Unchanged;
                    ' sent straight through the ASCII protocol as the enum value minus one, e.g.
                    ' Baud_57600 (4) goes out as '3;', and the port is reconfigured whatever the
                    ' reply.
                    command = "FLA"
                    Data = (CInt(Me.FlashUpdateBaudrate) - 1) & ";"
                    Protocol.WriteMessage(DeviceHandle, command, Data)
                    Response = Protocol.ReadMessage(DeviceHandle, 4000)

                    'Baudrate umstellen
                    Dim Baudrate() As Integer = {-1, 19200, 29000, 38500, 57100, 76900, 117600, 222200, 500000}
                    ' The local port takes the table entry at the enum's index; index 0 is never
                    ' reached because this branch needs a value above 0.
                    IxlaVia.Communication.Config(DeviceHandle, CStr(Baudrate(CInt(Me.FlashUpdateBaudrate))))
                End If

                'Code löschen
                If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                    ' command and Data are reassigned before each stage because MakeHCC rewrote
                    ' them. Erase waits up to 8000 ms and, through the hub, uses the letter
                    ' prefix; a reply lacking 'OK' becomes COMMAND_ERROR.
                    command = "FLA"
                    Data = "E"
                    If Me.CommViaHCC Then MakeHCC(command, Data, 8000)

                    System.Threading.Thread.Sleep(200)

                    If Me.CommViaHygroLog Then
                        WriteBinaryMessage(DeviceHandle, command, Data, 500)
                    Else
                        Protocol.WriteMessage(DeviceHandle, command, Data)
                    End If
                    Response = Protocol.ReadMessage(DeviceHandle, 8000)
                    If (Me.m_DeviceIsSlave) AndAlso (Response.Status = AsciiProtocol.eCODE.SUCCESS) And (Response.Command = command.Substring(0, 3)) Then
                        Response = Protocol.ReadMessage(DeviceHandle, 4000)
                    End If

                    If Response.Status = AsciiProtocol.eCODE.SUCCESS AndAlso Response.Data.IndexOf("OK") < 0 Then Response.Status = AsciiProtocol.eCODE.COMMAND_ERROR
                End If

                If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                    Dim strTime As Date = Now()
                    'Daten in Sensor schreiben
                    For i = 0 To writeData.Count - 1
                        Dim Tries As Integer = 0
                        Do
                            command = "FLA"
                            ' Entries starting with 'P' are segment commands sent as they are;
                            ' data and checksum entries get a 'W' prefix, e.g. 'W100400…'.
                            If writeData(i).StartsWith("P") Then
                                Data = writeData(i)
                            Else
                                Data = "W" & writeData(i)
                            End If
                            If Me.CommViaHCC Then MakeHCC(command, Data, 500)
                            System.Threading.Thread.Sleep(50)

                            If Me.CommViaHygroLog Then
                                WriteBinaryMessage(DeviceHandle, command, Data, 500)
                            Else
                                Protocol.WriteMessage(DeviceHandle, command, Data)
                            End If

                            ' Each line waits up to 1200 ms for its first reply.
                            Response = Protocol.ReadMessage(DeviceHandle, 1200)
                            If (Me.m_DeviceIsSlave) AndAlso (Response.Status = AsciiProtocol.eCODE.SUCCESS) And (Response.Command = command.Substring(0, 3)) Then
                                Response = Protocol.ReadMessage(DeviceHandle, 4000)
                            End If
                            ' An answer without 'OK' aborts the whole write with COMMAND_ERROR; a
                            ' transport failure is retried after 500 ms, with at most three
                            ' attempts per line before aborting with the failing status.
                            If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                                If Response.Data.IndexOf("OK") < 0 Then
                                    Response.Status = AsciiProtocol.eCODE.COMMAND_ERROR
                                    Exit For
                                Else
                                    Exit Do
                                End If
                            Else
                                System.Threading.Thread.Sleep(500)
                                Tries += 1
                                If Tries = 3 Then Exit For
                            End If
                        Loop While Response.Status <> AsciiProtocol.eCODE.SUCCESS

                        ' Raised after each accepted line with the zero-based index and the last
                        ' index.
                        OnWriteDataProgress(i, writeData.Count - 1)
                    Next
                End If

                If Response.Status = AsciiProtocol.eCODE.SUCCESS Then
                    command = "FLA"
                    Data = "R"
                    If Me.CommViaHCC Then MakeHCC(command, Data, 500)
                    System.Threading.Thread.Sleep(200)

                    If Me.CommViaHygroLog Then
                        WriteBinaryMessage(DeviceHandle, command, Data, 500)
                    Else
                        Protocol.WriteMessage(DeviceHandle, command, Data)
                    End If
                    Response = Protocol.ReadMessage(DeviceHandle, 500)
                    If (Me.m_DeviceIsSlave) AndAlso (Response.Status = AsciiProtocol.eCODE.SUCCESS) And (Response.Command = command.Substring(0, 3)) Then
                        Response = Protocol.ReadMessage(DeviceHandle, 4000)
                    End If

                    ' A failed 'R' is sent once more through the ASCII protocol, and that second
                    ' reply decides the result.
                    If Response.Status <> AsciiProtocol.eCODE.SUCCESS Then
                        Protocol.WriteMessage(DeviceHandle, command, Data)
                        Response = Protocol.ReadMessage(DeviceHandle, 500)
                    End If
                End If

                ' After a complete loop the For variable is one past the last index, so ten
                ' entries report 10 of 9 here.
                OnWriteDataProgress(i, writeData.Count - 1)

                If Response.Status = AsciiProtocol.eCODE.SUCCESS Then DeviceFirmwareUpdate = True
            End If

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        Finally
            If DeviceHandle > 0 Then Communication.Close(DeviceHandle)
        End Try
    End Function


#End Region


#Region "   Class-Object"
    ''' <summary>
    ''' Write payload for adjustment: one 'HCA' command whose single payload is built from probe
    ''' number, parameter, action and reference value; Write gives this type an 8000 ms default
    ''' reply wait.
    ''' </summary>
    <Description("Adjust")>
    Public Class DeviceAdjust
        Implements IWriteProperty

        ''' <summary>
        ''' Both enums are sent as their integer values in GetData, so the member values are part of
        ''' the command format.
        ''' </summary>
        Public Enum eAdjAction
            Aquire = 0
            Adjust = 1
            SetFactoryDefaults = 2
            ClearAquired = 3
        End Enum

        Public Enum eAdjParameter
            HumiRHS = 0
            Humi = 1
            Temp = 2
            GewichtungFeuchteCounts = 3
            GewichtungFeuchte = 4
            GewichtungTemp = 5
            GewichtungChipTemp = 6
        End Enum

        Dim m_ProbeNumer As Integer
        Dim m_Parameter As eAdjParameter
        Dim m_Action As eAdjAction
        Dim m_RefValue As Single
        Private _RefValueResolution As Integer

        ''' <summary>Sensornummer für Befehls Sender</summary>
        Public Property ProbeNumber() As Integer
            Get
                Return m_ProbeNumer
            End Get
            Set(ByVal value As Integer)
                m_ProbeNumer = value
            End Set
        End Property
        ''' <summary>Einstellungs parameter welche angepasst werden sollen</summary>
        Public Property Parameter() As eAdjParameter
            Get
                Return m_Parameter
            End Get
            Set(ByVal value As eAdjParameter)
                m_Parameter = value
            End Set
        End Property
        ''' <summary>Aktion welche ausgeführt werden soll</summary>
        Public Property Action() As eAdjAction
            Get
                Return m_Action
            End Get
            Set(ByVal value As eAdjAction)
                m_Action = value
            End Set
        End Property
        ''' <summary>Prozessdruckwert welcher am Gerät eingestellt wird für die Kompensation</summary>
        Public Property RefValue() As Single
            Get
                Return m_RefValue
            End Get
            Set(ByVal value As Single)
                m_RefValue = value
            End Set
        End Property
        ''' <summary>Auflösung der Parameter welche übermittelt wird</summary>
        Public Property RefValueResolution As Integer
            Get
                Return _RefValueResolution
            End Get
            Set(value As Integer)
                _RefValueResolution = value
            End Set
        End Property

        Public Sub New()
            ' Two decimals by default, giving the format '00.00'.
            RefValueResolution = 2
        End Sub

        ''' <summary>Übeergabe Parameter für Cals</summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Try
                ' Built as a single string: probe 1, parameter Humi (1), action Adjust (1) and
                ' value 5.5 give '1;1;1;05.50;'.
                Dim StringList As String() = {Format(m_ProbeNumer, "0") & ";"}

                StringList(0) += Format(CInt(m_Parameter), "0") & ";"

                StringList(0) += Format(CInt(m_Action), "0") & ";"

                If m_Parameter = eAdjParameter.GewichtungFeuchteCounts Then
                    ' The counts weighting is sent as a four-digit integer: 123 gives '0123;'.
                    StringList(0) += Format(m_RefValue, "0000") & ";"
                Else
                    ' RefValueResolution picks 0 to 6 decimals, e.g. 3 gives '00.000'; above 6
                    ' Substring throws, the Catch logs it and the function returns Nothing.
                    Dim sFormat As String = "00." & "000000".Substring(0, RefValueResolution)
                    StringList(0) += Format(m_RefValue, sFormat) & ";"
                    ' Format follows the current culture, so a comma decimal separator is replaced
                    ' and the device receives a dot.
                    StringList(0) = StringList(0).Replace(",", ".")
                End If
                Return StringList

            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Function

        ''' <summary>Liefert den Page Befehl für die Eprom abgleiche</summary>
        <Browsable(False)>
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' A fresh one-element array on each call, matching GetData's single payload.
                Return New String() {"HCA"}
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Read target holding probe, relay and digital input records plus five device fields, all
    ''' parsed by SetData from a semicolon-separated reply; 'RDD' is its read command.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter)), Description("Measurement")>
    Public Class DeviceMeasurement
        Implements IReadProperty

        Private m_Probes As ProbeData()
        Private m_Relais As RelaisData()
        Private m_DigtalInputs As DigitalInputData()
        ''' <summary>
        ''' Slots: 0 type, 1 version, 2 serial number, 3 description, 4 alarm bits; the alarm
        ''' properties each test one bit of slot 4.
        ''' </summary>
        Private DeviceData(4) As String

#Region "   Properties"
        <Category("Data")>
        Public ReadOnly Property Probe() As ProbeData()
            Get
                Return m_Probes
            End Get
        End Property

        <Category("Data")>
        Public ReadOnly Property Relais() As RelaisData()
            Get
                Return m_Relais
            End Get
        End Property

        <Category("Data")>
        Public ReadOnly Property DigitalInputs() As DigitalInputData()
            Get
                Return m_DigtalInputs
            End Get
        End Property

        ''' <summary>Fehler resultat aus allen Proben</summary>
        <Category("Alarm")>
        Public ReadOnly Property MeasureAlarm() As Boolean
            Get
                ' Val turns the text into a number before the bit test: '5' sets MeasureAlarm (1)
                ' and IsHeating (4) but not BatteryAlarm (2).
                If (Val(DeviceData(4)) And 1) > 0 Then Return True Else Return False
            End Get
        End Property

        ''' <summary>Fehler in der Batteriespannung</summary>
        <Category("Alarm")>
        Public ReadOnly Property BatteryAlarm() As Boolean
            Get
                If (Val(DeviceData(4)) And 2) > 0 Then Return True Else Return False
            End Get
        End Property

        ''' <summary>Heizung ist aktiv</summary>
        <Category("Alarm")>
        Public ReadOnly Property IsHeating() As Boolean
            Get
                If (Val(DeviceData(4)) And 4) > 0 Then Return True Else Return False
            End Get
        End Property

        <Category("Alarm")>
        Public ReadOnly Property IsCleaning() As Boolean
            Get
                If (Val(DeviceData(4)) And 8) > 0 Then Return True Else Return False
            End Get
        End Property

        ''' <summary>Qualitätsmerkmal  für die Daten nicht stabil</summary>
        <Category("Alarm")>
        Public ReadOnly Property QualityAlarm() As Boolean
            Get
                If (Val(DeviceData(4)) And 32) > 0 Then Return True Else Return False
            End Get
        End Property

        ''' <summary>Sensor hardwaretyp nummer</summary>
        <Category("Device")>
        Public ReadOnly Property Typ() As Integer
            Get
                ' Val reads the leading number, so the '0' set by the constructor yields 0 before
                ' any data arrives.
                Return CInt(Val(DeviceData(0)))
            End Get
        End Property

        ''' <summary>Firmwareversion</summary>
        <Category("Device")>
        Public ReadOnly Property Version() As String
            Get
                Return DeviceData(1)
            End Get
        End Property

        ''' <summary>Sensor serial</summary>
        <Category("Device")>
        Public ReadOnly Property Serialnumber() As String
            Get
                Return DeviceData(2)
            End Get
        End Property

        ''' <summary>Sensors description name</summary>
        <Category("Device")>
        Public ReadOnly Property Description() As String
            Get
                Return DeviceData(3)
            End Get
        End Property

        ''' <summary>Alarmbyte gefiltert aus den Proben</summary>
        <Category("Device")>
        Public ReadOnly Property DeviceAlarm() As Integer
            Get
                Return CInt(Val(DeviceData(4)))
            End Get
        End Property
#End Region


        Public ReadOnly Property ReadCommand() As String
            Get
                ' Read fetches this through late binding and expects the reply command 'rdd'.
                Return ("RDD")
            End Get
        End Property


#Region "   Property-Set Functions"
        ''' <summary>Löscht alle Messdaten und setzt einen Fehlerwert</summary>
        Public Sub ResetData()
            ' Puts '-.--' into the humidity, temperature and calculated value slots; those contain
            ' '-.-', so the matching properties return NaN until new data arrives. Probe 0 is the
            ' one reset.
            Dim DataString(18) As String

            Try
                DataString(0) = "0"
                DataString(1) = "-.--"
                DataString(2) = ""
                DataString(3) = "0"
                DataString(4) = " "

                DataString(5) = "-.--"
                DataString(6) = ""
                DataString(7) = "0"
                DataString(8) = " "

                DataString(9) = ""
                DataString(10) = "-.--"
                DataString(11) = ""
                DataString(12) = "0"
                DataString(13) = " "
                DataString(14) = ""
                DataString(15) = ""
                DataString(16) = ""
                DataString(17) = ""
                DataString(18) = "0"

                m_Probes(0).DataString = DataString
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>Verarbeitet Public Data-Strings und wertet diese aus</summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim ProbeIndex As Integer = 0
            Dim psIndex As Integer
            Dim i As Integer
            Dim RelaisIndex As Integer = 0
            Dim digitalIndex As Integer = 0
            Dim Raw As String()

            Try
                ' Walks the fields left to right; the field at psIndex is a block type that
                ' decides how many following fields belong to the block. Counters start at zero
                ' each call, so blocks refill the arrays from index 0 and records beyond this
                ' reply's block count keep their earlier data.
                Raw = DataString.Split(";"c)

                Do While psIndex < Raw.Length
                    ' Type 1: a full 19-field probe block copied as is; it also refreshes the
                    ' device fields from probe 0 and takes the alarm from the block's last field.
                    ' Fewer than 19 remaining fields make Array.Copy throw.
                    If Val(Raw(psIndex)) = 1 Then
                        ProbeIndex += 1
                        ' The array grows by one when a reply holds more blocks than preallocated;
                        ' existing records are reused.
                        If m_Probes.Length < ProbeIndex Then
                            ReDim Preserve m_Probes(ProbeIndex - 1)
                            m_Probes(ProbeIndex - 1) = New ProbeData
                        End If
                        Dim ProbeData(18) As String
                        Array.Copy(Raw, psIndex, ProbeData, 0, 19)
                        m_Probes(ProbeIndex - 1).DataString = ProbeData
                        DeviceData(0) = CStr(m_Probes(0).ProbeModel)
                        DeviceData(1) = m_Probes(0).ProbeVersion
                        DeviceData(2) = m_Probes(0).ProbeSerialnumber
                        DeviceData(3) = m_Probes(0).ProbeDescription
                        DeviceData(4) = Raw(psIndex + 18)
                        psIndex += 19

                    ElseIf Val(Raw(psIndex)) = 20 Then
                        ' Type 20: 54 fields holding nine 6-field records, each mapped into the
                        ' 19-slot layout as type, temperature value, unit, alarm and trend, with
                        ' slot 17 the description and slot 18 a copy of the alarm.
                        Dim PackData(53) As String
                        Array.Copy(Raw, psIndex, PackData, 0, 54)
                        Dim j As Integer = 0
                        Do
                            Dim ProbeData(5) As String
                            Array.Copy(PackData, j * 6, ProbeData, 0, 6)
                            ProbeIndex += 1
                            If m_Probes.Length < ProbeIndex Then
                                ReDim Preserve m_Probes(ProbeIndex - 1)
                                m_Probes(ProbeIndex - 1) = New ProbeData
                            End If
                            Dim returnDatas(18) As String
                            For i = 0 To 18
                                returnDatas(i) = "?"
                            Next
                            returnDatas(0) = ProbeData(0)
                            returnDatas(1) = "-.-"
                            returnDatas(2) = "?"
                            returnDatas(3) = "?"
                            returnDatas(4) = "?"
                            returnDatas(5) = ProbeData(1)
                            returnDatas(6) = ProbeData(2)
                            returnDatas(7) = ProbeData(3)
                            returnDatas(8) = ProbeData(4)
                            returnDatas(17) = ProbeData(5)
                            returnDatas(18) = ProbeData(3)
                            m_Probes(ProbeIndex - 1).DataString = returnDatas
                            j += 1
                        Loop Until j > 8
                        psIndex += 54

                    ElseIf Raw.Length >= psIndex + 6 AndAlso (Val(Raw(psIndex)) = 2 Or Val(Raw(psIndex)) = 3 Or Val(Raw(psIndex)) = 7 Or Val(Raw(psIndex)) = 9) Then
                        ' Types 2, 3, 7 and 9 fill humidity slots 1 to 4 from six fields:
                        ' '2;45.3;%;0;+;Name' gives Humi 45.3, unit '%', alarm 0, trend '+',
                        ' description 'Name'.
                        ProbeIndex += 1
                        If m_Probes.Length < ProbeIndex Then
                            ReDim Preserve m_Probes(ProbeIndex - 1)
                            m_Probes(ProbeIndex - 1) = New ProbeData
                        End If

                        Dim ProbeData(18) As String
                        For i = 0 To 18
                            ProbeData(i) = "?"
                        Next
                        ProbeData(5) = "-.-"
                        ProbeData(10) = "-.-"

                        ProbeData(0) = Raw(psIndex)
                        ProbeData(1) = Raw(psIndex + 1)
                        ProbeData(2) = Raw(psIndex + 2)
                        ProbeData(3) = Raw(psIndex + 3)
                        ProbeData(4) = Raw(psIndex + 4)
                        ProbeData(17) = Raw(psIndex + 5)
                        ProbeData(18) = Raw(psIndex + 3)
                        m_Probes(ProbeIndex - 1).DataString = ProbeData

                        psIndex += 6
                    ElseIf Raw.Length >= psIndex + 6 AndAlso (Val(Raw(psIndex)) = 4) Then
                        ' Type 4 carries the same six fields but writes them into temperature
                        ' slots 5 to 8, with humidity left as '-.-'.
                        ProbeIndex += 1
                        If m_Probes.Length < ProbeIndex Then
                            ReDim Preserve m_Probes(ProbeIndex - 1)
                            m_Probes(ProbeIndex - 1) = New ProbeData
                        End If
                        Dim ProbeData(18) As String
                        For i = 0 To 18
                            ProbeData(i) = "?"
                        Next
                        ProbeData(1) = "-.-"
                        ProbeData(10) = "-.-"

                        ProbeData(0) = Raw(psIndex)
                        ProbeData(5) = Raw(psIndex + 1)
                        ProbeData(6) = Raw(psIndex + 2)
                        ProbeData(7) = Raw(psIndex + 3)
                        ProbeData(8) = Raw(psIndex + 4)
                        ProbeData(17) = Raw(psIndex + 5)
                        ProbeData(18) = Raw(psIndex + 3)
                        m_Probes(ProbeIndex - 1).DataString = ProbeData
                        psIndex += 6

                    ElseIf Raw.Length >= psIndex + 4 AndAlso Val(Raw(psIndex)) = 5 Then
                        ' Type 5: relay block of value, alarm and description after the type
                        ' field; m_Relais is Nothing when the constructor got no relays, so it is
                        ' created here on demand.
                        RelaisIndex += 1
                        If m_Relais Is Nothing OrElse m_Relais.Length < RelaisIndex Then
                            ReDim Preserve m_Relais(RelaisIndex - 1)
                            m_Relais(RelaisIndex - 1) = New RelaisData
                        End If
                        Dim relais(2) As String
                        For i = 0 To 2
                            relais(i) = "0"
                        Next

                        relais(0) = Raw(psIndex + 1)
                        relais(1) = Raw(psIndex + 2)
                        relais(2) = Raw(psIndex + 3)
                        m_Relais(RelaisIndex - 1).DataString = relais
                        psIndex += 4

                    ElseIf Raw.Length >= psIndex + 4 AndAlso Val(Raw(psIndex)) = 8 Then
                        ' Type 8 follows the relay layout; the digital input array starts as
                        ' Nothing and is created by the first such block.
                        digitalIndex += 1
                        If m_DigtalInputs Is Nothing OrElse m_DigtalInputs.Length < digitalIndex Then
                            ReDim Preserve m_DigtalInputs(digitalIndex - 1)
                            m_DigtalInputs(digitalIndex - 1) = New DigitalInputData
                        End If
                        Dim digital(2) As String
                        For i = 0 To 2
                            digital(i) = "0"
                        Next

                        digital(0) = Raw(psIndex + 1)
                        digital(1) = Raw(psIndex + 2)
                        digital(2) = Raw(psIndex + 3)
                        m_DigtalInputs(digitalIndex - 1).DataString = digital
                        psIndex += 4

                    ElseIf Raw.Length >= psIndex + 6 AndAlso Val(Raw(psIndex)) = 6 Then
                        ' Type 6: device information that overwrites the five device fields, so a
                        ' type 6 block after a type 1 block takes precedence.
                        DeviceData(0) = Raw(psIndex + 1)
                        DeviceData(1) = Raw(psIndex + 2)
                        DeviceData(2) = Raw(psIndex + 3)
                        DeviceData(3) = Raw(psIndex + 4)
                        DeviceData(4) = Raw(psIndex + 5)
                        psIndex += 6
                    Else
                        ' Unrecognised fields are skipped one at a time, as are types 2 to 9 when
                        ' too few fields remain.
                        psIndex += 1
                    End If
                Loop
            Catch ex As Exception
                ' Any parse failure, such as an index past the end, is rethrown as
                ' ApplicationException.
                Throw New ApplicationException("ReadMeasurement SetData error")
            End Try
        End Sub

        ''' <summary>
        ''' A count of 0 leaves the matching array Nothing.
        ''' </summary>
        Public Sub New(ByVal Probes As Integer, ByVal Relais As Integer)
            MyBase.new()
            Dim i As Integer
            If Probes > 0 Then
                ReDim m_Probes(Probes - 1)
                For i = 1 To Probes
                    m_Probes(i - 1) = New ProbeData
                Next
            End If
            If Relais > 0 Then
                ReDim m_Relais(Relais - 1)
                For i = 1 To Relais
                    m_Relais(i - 1) = New RelaisData
                Next
            End If
            'Alarm auf unabgefragt setzen
            DeviceData(0) = "0"
            DeviceData(1) = "?"
            DeviceData(2) = "?"
            DeviceData(3) = "?"
            DeviceData(4) = "0"
        End Sub
        Public Sub New()
            ' One probe and no relays.
            Me.New(1, 0)
        End Sub
#End Region

#Region "   ProbeData-Class"
        ''' <summary>Probe sub class</summary>
        <TypeConverter(GetType(ExpandableObjectConverter))>
        Public Class ProbeData
            ''' <summary>
            ''' Nineteen text slots: 0 type; 1 to 4 humidity value, unit, alarm, trend; 5 to 8 the
            ''' same for temperature; 9 to 13 calculated type, value, unit, alarm, trend; 14 model;
            ''' 15 version; 16 serial number; 17 description; 18 alarm byte.
            ''' </summary>
            Private af(18) As String

            Public Sub New()
                Dim i As Integer
                For i = 0 To 18
                    af(i) = "?"
                Next
                ' '-.-' marks an absent value; the numeric getters return NaN for it.
                af(1) = "-.-"
                af(5) = "-.-"
                af(10) = "-.-"
            End Sub

            <Category("Device")>
            Public ReadOnly Property Type() As eProbeType
                Get
                    Return CType(Val(af(0)), eProbeType)
                End Get
            End Property
            <Category("Humi")>
            Public ReadOnly Property Humi() As Single
                Get
                    ' Val parses with a dot separator whatever the culture and reads only the
                    ' leading number, so '45.3' gives 45.3 and '?' gives 0.
                    If af(1).IndexOf("-.-") >= 0 Then
                        Return Single.NaN
                    Else
                        Return CSng(Val(af(1)))
                    End If
                End Get
            End Property
            <Category("Humi")>
            Public ReadOnly Property HumiUnit() As String
                Get
                    Return af(2).Trim
                End Get
            End Property
            <Category("Humi")>
            Public ReadOnly Property HumiString() As String
                Get
                    ' Units containing '%' get two decimals, others three: 45.3 with '%' gives
                    ' '45.30%', 12.5 with 'g/m3' gives '12.500g/m3'; Format follows the current
                    ' culture's separator.
                    If [Single].IsNaN(Me.Humi) Then
                        Return "-.--" & HumiUnit
                    ElseIf HumiUnit.IndexOf("%") >= 0 Then
                        Return Format(Humi, "0.00") & HumiUnit
                    Else
                        Return (Format(Humi, "0.000") & HumiUnit)
                    End If
                End Get
            End Property
            <Category("Humi")>
            Public ReadOnly Property HumiAlarm() As Boolean
                Get
                    ' And -1 keeps every bit, so any nonzero value counts, negatives included;
                    ' TempAlarm and CalcAlarm need a positive value.
                    If (Val(af(3)) And -1) <> 0 Then Return True Else Return False
                End Get
            End Property
            <Category("Humi")>
            Public ReadOnly Property HumiTrend() As Char
                Get
                    ' The marks '-', '+' and '=' pass through; '?' and other text not found in
                    ' '-+=' give a space.
                    If "-+=".Contains(af(4)) Then
                        Return CChar(af(4))
                    Else
                        Return " "c
                    End If
                End Get
            End Property
            <Category("Temp")>
            Public ReadOnly Property Temp() As Single
                Get
                    If af(5).IndexOf("-.-") >= 0 Then
                        Return Single.NaN
                    Else
                        Return CSng(Val(af(5)))
                    End If
                End Get
            End Property
            <Category("Temp")>
            Public ReadOnly Property TempUnit() As String
                Get
                    Return af(6).Trim
                End Get
            End Property
            <Category("Temp")>
            Public ReadOnly Property TempString() As String
                Get
                    If [Single].IsNaN(Me.Temp) Then
                        Return "-.--" & TempUnit
                    Else
                        Return Format(Temp, "0.00") & TempUnit
                    End If

                End Get
            End Property
            <Category("Temp")>
            Public ReadOnly Property TempAlarm() As Boolean
                Get
                    If (Val(af(7))) > 0 Then Return True Else Return False
                End Get
            End Property
            <Category("Temp")>
            Public ReadOnly Property TempTrend() As Char
                Get
                    If "-+=".Contains(af(8)) Then
                        Return CChar(af(8))
                    Else
                        Return " "c
                    End If
                End Get
            End Property
            <Category("Calc")>
            Public ReadOnly Property CalcType() As String
                Get
                    Return af(9).Trim
                End Get

            End Property
            <Category("Calc")>
            Public ReadOnly Property Calc() As Single
                Get
                    If af(10).IndexOf("-.-") >= 0 Then
                        Return Single.NaN
                    Else
                        Return CSng(Val(af(10)))
                    End If

                End Get

            End Property
            <Category("Calc")>
            Public ReadOnly Property CalcUnit() As String
                Get
                    Return af(11).Trim
                End Get

            End Property
            <Category("Temp")>
            Public ReadOnly Property CalcString() As String
                Get
                    If [Single].IsNaN(Me.Calc) Then
                        Return "-.--" & CalcUnit
                    Else
                        Return Format(Calc, "0.00") & CalcUnit
                    End If

                End Get

            End Property
            <Category("Calc")>
            Public ReadOnly Property CalcAlarm() As Boolean
                Get
                    If (Val(af(12))) > 0 Then Return True Else Return False
                End Get
            End Property
            <Category("Calc")>
            Public ReadOnly Property CalcTrend() As Char
                Get
                    If "-+=".Contains(af(13)) Then
                        Return CChar(af(13))
                    Else
                        Return " "c
                    End If
                End Get
            End Property
            <Category("Probe")>
            Public ReadOnly Property ProbeModel() As Integer
                Get
                    Return CInt(Val(af(14)))
                End Get
            End Property
            <Category("Probe")>
            Public ReadOnly Property ProbeVersion() As String
                Get
                    Return af(15).Trim
                End Get
            End Property
            <Category("Probe")>
            Public ReadOnly Property ProbeSerialnumber() As String
                Get
                    Return af(16).Trim
                End Get
            End Property
            <Category("Probe")>
            Public ReadOnly Property ProbeDescription() As String
                Get
                    Return af(17).Trim
                End Get
            End Property
            <Category("Probe")>
            Public ReadOnly Property AlarmByte() As Integer
                Get
                    Return CInt(Val(af(18)))
                End Get
            End Property

            <Browsable(False)>
            Public WriteOnly Property DataString() As String()
                Set(ByVal value As String())
                    ' Keeps the caller's array reference; SetData and ResetData build a new array
                    ' for each record, so records do not share storage.
                    af = value
                End Set
            End Property

            ''' <summary>
            ''' The values match the block type fields that SetData dispatches on: 1 to 9 and 20.
            ''' </summary>
            Public Enum eProbeType
                NO_PROBE = 0
                DIGITAL = 1
                ANALOG = 2
                PRESSURE = 3
                PT100 = 4
                RELAIS = 5
                DEVICE = 6
                DIFF_PRESSURE = 7
                DIGITAL_IN = 8
                AMB_PRESSURE = 9
                DIGITAL_DUALCALC = 10

                FLOW = 20
                VOL_FLOW = 21
                MASS_FLOW = 22
                CONS_VOL = 23
                CONST_MASS = 24
                PROC_PRES = 25
                PROC_TEMP = 26
                OP_TIME = 27
            End Enum
        End Class

        <TypeConverter(GetType(ExpandableObjectConverter))>
        Public Class RelaisData
            ''' <summary>
            ''' Slots value, alarm and description, filled by type 5 blocks in SetData.
            ''' </summary>
            Dim ar(2) As String

            <Browsable(False)>
            Public WriteOnly Property DataString() As String()
                Set(ByVal value As String())
                    ar = value
                End Set
            End Property

            Public ReadOnly Property Value() As Integer
                Get
                    ' CInt throws on non-numeric text; an unfilled slot is Nothing and converts to
                    ' 0.
                    Return CInt(ar(0))
                End Get
            End Property
            Public ReadOnly Property Alarm() As Boolean
                Get
                    If Val(ar(1)) > 0 Then Return True Else Return False
                End Get
            End Property
            Public ReadOnly Property Description() As String
                Get
                    Return ar(2)
                End Get
            End Property
        End Class

        <TypeConverter(GetType(ExpandableObjectConverter))>
        Public Class DigitalInputData
            ''' <summary>
            ''' Same three-slot layout as RelaisData, filled by type 8 blocks.
            ''' </summary>
            Dim Data(2) As String

            <Browsable(False)>
            Public WriteOnly Property DataString() As String()
                Set(ByVal value As String())
                    Data = value
                End Set
            End Property

            Public ReadOnly Property Value() As Integer
                Get
                    Return CInt(Data(0))
                End Get
            End Property
            Public ReadOnly Property Alarm() As Boolean
                Get
                    If Val(Data(1)) > 0 Then Return True Else Return False
                End Get
            End Property
            Public ReadOnly Property Description() As String
                Get
                    Return Data(2)
                End Get
            End Property
        End Class

#End Region

    End Class

#End Region

End Class

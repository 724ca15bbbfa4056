' Models one device as two nested classes, each holding a byte image of a block of device memory
' and exposing typed properties that decode and encode fields at fixed offsets in that image. A
' read goes through ReadCommand, which builds an "ERD" request for the block's start address and
' byte count; the reply string of semicolon-separated byte values is passed to SetData, which
' fills the array. Property getters and setters then work only on that array. To write back,
' GetData cuts the array into packets of up to 26 bytes, each prefixed with its memory address,
' and WriteCommand returns one "EWR" name per packet. DeviceMFG covers addresses 0 to 41 and
' DeviceProperties starts directly after it at 42.
Imports System.Text
Public Class C1RP
    Inherits DeviceBase
    ''' <summary>
    ''' Each of the three constructors passes its arguments on to DeviceBase and adds a trailing 1
    ''' as the last base-class argument; the parameterless one also supplies a space as the device
    ''' ID.
    ''' </summary>
    Public Sub New()
        MyBase.New(" "c, 1)
    End Sub
    Public Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String, _
        ByVal DeviceID As Char, ByVal DeviceAddress As Integer, ByVal Slave As Boolean)
        MyBase.New(Port, PortAddress, DeviceID, DeviceAddress, Slave, 1)
    End Sub
    Public Sub New(ByVal DeviceID As Char)
        MyBase.New(DeviceID, 1)
    End Sub


    ''' <summary>
    ''' Manufacturing block: a 42-byte image at device address 0 that holds the ID character, type,
    ''' name, hardware version and serial number.
    ''' </summary>
    Public Class DeviceMFG
        Implements IReadProperty, IWriteProperty

        'memory map
        Private Enum eAdr
            ''' <summary>
            ''' Offsets into Data, not absolute device addresses; for this block the two are equal
            ''' because Address is 0. DeviceName takes bytes 8 to 19 and SerialNr takes bytes 32 to
            ''' 41, so the serial ends on the last byte of the array.
            ''' </summary>
            IDChar = 2
            DeviceType = 3
            DeviceName = 8
            HWVersion = 20
            SerialNr = 32
        End Enum

        ''' <summary>
        ''' Local copy of the block, written by SetData and the property setters and read by GetData
        ''' and the property getters.
        ''' </summary>
        Private Data() As Byte

        ''' <summary>
        ''' ReDim with upper bound 41 gives 42 bytes.
        ''' </summary>
        Public Sub New()
            ReDim Data(41)
            ' Fills bytes 8 to 19 with spaces so that an object never loaded from the device still
            ' has a blank name rather than zero bytes.
            DeviceName = Space(12)
        End Sub

        ''' <summary>
        ''' Start address of the block in device memory; GetData adds packet offsets to this value.
        ''' </summary>
        Private Const Address As Integer = 0
        ''' <summary>
        ''' Example: 42 bytes at address 0 produce "ERD 0000;042;".
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                Return String.Format("ERD {0:0000};{1:000};", Address, Data.Length)
            End Get
        End Property

        ''' <summary>
        ''' Expects the device reply as decimal byte values each followed by ';', for example
        ''' "12;0;255;", and stores them into Data from index 0 in order. A non-numeric value, a
        ''' value above 255, or more values than Data holds raises an exception that is passed to
        ''' Communication.ExceptionHandling. Bytes stored before the failure stay in place, and
        ''' bytes after the last value keep their old contents.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim ValuesString() As String = DataString.Split(";"c)
                For i As Integer = 0 To ValuesString.Length - 2 'the last one will be nothing (string ends with ;)
                    Data(i) = Byte.Parse(ValuesString(i))
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        ''' <summary>
        ''' Maximum number of data bytes in one write packet. GetData and WriteCommand both derive
        ''' the packet count from it.
        ''' </summary>
        Private Shared PCK_SIZE = 26
        ''' <summary>
        ''' Sized by the same formula as GetData, so both arrays have the same length. Here Floor(42
        ''' / 26) = 1 gives upper bound 1, so two "EWR" entries.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Dim sCommand(CInt(Math.Floor(Data.Length / PCK_SIZE))) As String
                For i = 0 To Math.Floor(Data.Length / PCK_SIZE)
                    sCommand(i) = "EWR"
                Next
                Return sCommand
            End Get
        End Property
        ''' <summary>
        ''' Builds one string per packet: "0;" then the packet's start address as four digits, then
        ''' up to 26 bytes as three-digit values, each followed by ';'. For 42 bytes, packet 0 is
        ''' "0;0000;" followed by bytes 0 to 25, and packet 1 is "0;0026;" followed by bytes 26 to
        ''' 41. If an exception occurs, the array is still returned, with any strings already built.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim sCommand(CInt(Math.Floor(Data.Length / PCK_SIZE))) As String
            Try
                For i As Integer = 0 To CInt(Math.Floor(Data.Length / PCK_SIZE))
                    sCommand(i) = String.Format("0;{0:0000};", 0 + i * PCK_SIZE)
                    For j As Integer = 0 To PCK_SIZE - 1
                        ' Stops the final packet at the end of the array, which is why the second
                        ' packet here carries only 16 values.
                        If PCK_SIZE * i + j >= Data.Length Then Exit For
                        sCommand(i) = String.Format("{0}{1:000};", sCommand(i), Data(PCK_SIZE * i + j))
                    Next
                Next
                Return sCommand
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                Return sCommand
            End Try
        End Function
        ''' <summary>
        ''' Stores the character's code in a single byte at offset 2 and reads it back with Chr.
        ''' </summary>
        <System.ComponentModel.Category("MFG")> Public Property IDChar() As Char
            Get
                Return Chr(Data(eAdr.IDChar))
            End Get
            Set(ByVal Value As Char)
                Data(eAdr.IDChar) = Asc(Value)
            End Set
        End Property
        <System.ComponentModel.Category("MFG")> Public Property DeviceType() As Byte
            Get
                Return Data(eAdr.DeviceType)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.DeviceType) = Value
            End Set
        End Property
        ''' <summary>
        ''' Twelve ASCII bytes at offset 8; the getter trims surrounding whitespace, so padding
        ''' spaces are not returned. Characters outside ASCII are encoded as '?'.
        ''' </summary>
        <System.ComponentModel.Category("MFG")> Public Property DeviceName() As String
            Get
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.DeviceName, 12).Trim
            End Get
            Set(ByVal Value As String)
                ' Padding to 12 characters makes a short name overwrite every old byte; only the
                ' first 12 characters are encoded, so a longer name is truncated. A Nothing value
                ' throws here.
                Value = Value.PadRight(12)
                Call New System.Text.ASCIIEncoding().GetBytes(Value, 0, 12, Data, eAdr.DeviceName)
            End Set
        End Property
        <System.ComponentModel.Category("MFG")> Public Property HWVersion() As Byte
            Get
                Return Data(eAdr.HWVersion)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.HWVersion) = Value
            End Set
        End Property
        ''' <summary>
        ''' Ten ASCII bytes at offset 32. The getter trims whitespace only, so leading zeros added
        ''' by the setter are kept in the returned text.
        ''' </summary>
        <System.ComponentModel.Category("MFG")> Public Property SerialNumber() As String
            Get
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.SerialNr, 10).Trim
            End Get
            Set(ByVal Value As String)
                ' Left-pads with zeros, so "1234" is stored as "0000001234". Only the first 10
                ' characters of a longer value are written.
                Value = Value.PadLeft(10, "0"c)
                Call New System.Text.ASCIIEncoding().GetBytes(Value, 0, 10, Data, eAdr.SerialNr)
            End Set
        End Property
 
    End Class

    ''' <summary>
    ''' Settings block: a 213-byte image starting at device address 42, directly after the 42-byte
    ''' manufacturing block, with display, unit, output, relay, communication and protection
    ''' settings.
    ''' </summary>
    Public Class DeviceProperties
        Implements IReadProperty, IWriteProperty

        ''' <summary>
        ''' Bit masks within byte 0 of Data. Each flag property tests, sets or clears only its own
        ''' mask and leaves the other bits unchanged.
        ''' </summary>
        Private Enum BitField1
            TrendEnable = 1
            MenuEnable = 2
            Display3rdLine = 4
            DisplayTwoDecimals = 8
            FixedValue1 = 16
            FixedValue2 = 32
            FixedValueIfNoProbe = 64

        End Enum
        ''' <summary>
        ''' Byte offsets into Data. A field's device address is Address plus the offset; for
        ''' example, Baudrate at offset 144 is device address 186. Multi-byte numbers take 2 or 4
        ''' bytes from their offset, and text fields take 2, 8 or 12 bytes.
        ''' </summary>
        Private Enum eAdr
            BitField1 = 0
            UnitHumi = 2
            UnitHumiString = 3
            UnitTemp = 5
            DisplayTimeout = 10
            DisplayContrast = 11
            DisplayBacklight = 12
            Description = 13
            FixValue1 = 26
            FixValue2 = 30
            Endstufe = 35
            Out1Select = 36
            Out1Low = 38
            Out1Hi = 40
            Out2Select = 42
            Out2Low = 44
            Out2Hi = 46
            ProbeDescription = 102
            FDA_Date = 114
            FDA_ID = 118
            WriteProtection = 126
            WriteProtectionPassword = 127
            RSAddress = 143
            Baudrate = 144
            Protocol = 145
            Relais1Source = 158
            Relais1Delay = 159
            Relais1Low = 161
            Relais1High = 163
            Relais1Desc = 165
            Relais2Source = 177
            Relais2Delay = 178
            Relais2Low = 180
            Relais2High = 182
            Relais2Desc = 184
        End Enum

        ''' <summary>
        ''' Raw byte values stored at offset 144.
        ''' </summary>
        Public Enum eBaudrate
            B19200 = 0
            B9600 = 1
            B3200 = 2
        End Enum

        ''' <summary>
        ''' Members without an explicit value continue numbering from the previous one, so Unkown is
        ''' 0 here while C and F are 3 and 4.
        ''' </summary>
        Public Enum eTempUnit
            Unkown
            C = 3
            F = 4
        End Enum
        Public Enum eHumiUnit
            Unkown
            RH
        End Enum
        ''' <summary>
        ''' Values 0, 2 and 4 fit in a nibble; Out1Range and Out2Range each keep one of them in half
        ''' of the same byte.
        ''' </summary>
        Public Enum eEndstufe
            Unused
            Endstufe0_10V = 2
            Endstufe4_20mA = 4
        End Enum
        Public Enum eDataSelect
            Unkown
            Humi
            Temp
            DewPoint
        End Enum
        Public Enum eRelaisTrigger
            Undefined
            Humi
            Temp
            DewPoint
        End Enum
        Public Enum eBacklight
            Off
            AlwaysOn
            OnKeyPress
        End Enum
        Public Enum eProtocol
            ObteTra
            ModbusRTU
        End Enum
        ''' <summary>
        ''' Device address of Data(0); GetData adds this value to each packet offset.
        ''' </summary>
        Private Const Address As Integer = 42
        Private Data() As Byte
        ''' <summary>
        ''' Upper bound 212 gives 213 bytes. ReadCommand therefore produces "ERD 0042;213;".
        ''' </summary>
        Public Sub New()
            ReDim Data(212)
        End Sub

        Public ReadOnly Property ReadCommand() As String
            Get
                Return String.Format("ERD {0:0000};{1:000};", Address, Data.Length)
            End Get
        End Property

        ''' <summary>
        ''' Same parsing and failure behaviour as DeviceMFG.SetData, applied to this 213-byte image.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim ValuesString() As String = DataString.Split(";"c)
                For i As Integer = 0 To ValuesString.Length - 2 'the last one will be nothing (string ends with ;)
                    Data(i) = Byte.Parse(ValuesString(i))
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        Private Shared PCK_SIZE = 26
        <System.ComponentModel.Browsable(False)> Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Dim sCommand(CInt(Math.Floor(Data.Length / PCK_SIZE))) As String
                For i = 0 To Math.Floor(Data.Length / PCK_SIZE)
                    sCommand(i) = "EWR"
                Next
                Return sCommand
            End Get
        End Property
        ''' <summary>
        ''' Floor(213 / 26) = 8, which gives nine packets at device addresses 42, 68, 94 and so on
        ''' up to 250. The last packet carries only bytes 208 to 212, which is five values.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim sCommand(CInt(Math.Floor(Data.Length / PCK_SIZE))) As String
            Try
                For i As Integer = 0 To CInt(Math.Floor(Data.Length / PCK_SIZE))
                    sCommand(i) = String.Format("0;{0:0000};", Address + i * PCK_SIZE)
                    For j As Integer = 0 To PCK_SIZE - 1
                        If PCK_SIZE * i + j >= Data.Length Then Exit For
                        sCommand(i) = String.Format("{0}{1:000};", sCommand(i), Data(PCK_SIZE * i + j))
                    Next
                Next
                Return sCommand
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                Return sCommand
            End Try
        End Function
        ''' <summary>
        ''' Stored as an unsigned 32-bit count of 5-second steps since 1 Jan 2000, in 4 bytes at
        ''' offset 114, using BitConverter's byte order. XmlIgnore keeps this property and the other
        ''' protection-related ones out of XML serialization.
        ''' </summary>
        <System.ComponentModel.Category("Device")> <System.Xml.Serialization.XmlIgnore()> Public Property FDADate() As DateTime
            Get
                Dim dwValue As UInt32
                dwValue = BitConverter.ToUInt32(Data, eAdr.FDA_Date)
                ' An all-ones value reads as a count of zero, so the getter returns 1 Jan 2000
                ' 00:00:00.
                If dwValue = &HFFFFFFFFL Then dwValue = 0
                ' Example: a raw count of 17280 gives 86400 seconds, which is 2 Jan 2000.
                Return New System.DateTime(2000, 1, 1).AddSeconds(CType(dwValue * 5, Long))
            End Get
            Set(ByVal Value As Date)
                ' The seconds since 2000 are divided by 5, and Convert.ToUInt32 rounds the result
                ' to the nearest whole number; 7 seconds gives 1.4, which is stored as 1. A date
                ' before 2000 gives a negative count, which Convert.ToUInt32 rejects with an
                ' OverflowException.
                Array.Copy(BitConverter.GetBytes(System.Convert.ToUInt32(DateDiff(DateInterval.Second, #1/1/2000#, Value) / 5)), 0, Data, eAdr.FDA_Date, 4)
            End Set
        End Property
        ''' <summary>
        ''' Signed 32-bit value in bytes 118 to 121.
        ''' </summary>
        <System.ComponentModel.Category("Device")> <System.Xml.Serialization.XmlIgnore()> Public Property FDA_ID() As Int32
            Get
                Return BitConverter.ToInt32(Data, eAdr.FDA_ID)
            End Get
            Set(ByVal Value As Int32)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FDA_ID, 4)
            End Set
        End Property
        ''' <summary>
        ''' Example: if byte 0 is 5 (TrendEnable and Display3rdLine) and MenuEnable is set to True,
        ''' the byte becomes 7; setting it back to False clears only mask 2.
        ''' </summary>
        <System.ComponentModel.Category("BitField1")> Public Property TrendEnable() As Boolean
            Get
                Return (Data(eAdr.BitField1) And BitField1.TrendEnable) > 0
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) Or BitField1.TrendEnable)
                Else
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) And Not BitField1.TrendEnable)
                End If
            End Set
        End Property
        <System.ComponentModel.Category("BitField1")> Public Property MenuEnable() As Boolean
            Get
                Return (Data(eAdr.BitField1) And BitField1.MenuEnable) > 0
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) Or BitField1.MenuEnable)
                Else
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) And Not BitField1.MenuEnable)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Any nonzero byte at offset 126 reads as True; the setter writes only 1 or 0.
        ''' </summary>
        <System.ComponentModel.Category("Device")> <System.Xml.Serialization.XmlIgnore()> Public Property Protection() As Boolean
            Get
                Return Data(eAdr.WriteProtection) > 0
            End Get
            Set(ByVal Value As Boolean)
                Data(eAdr.WriteProtection) = CByte(IIf(Value, 1, 0))
            End Set
        End Property
        ''' <summary>
        ''' Eight ASCII bytes at offset 127, directly before RSAddress at 143 and after the 8-byte
        ''' gap the enum leaves.
        ''' </summary>
        <System.ComponentModel.Category("Device")> <System.Xml.Serialization.XmlIgnore()> Public Property Password() As String
            Get
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.WriteProtectionPassword, 8).Trim(CChar("")).Trim()
            End Get
            Set(ByVal Value As String)
                ' Pads with spaces to 8 characters and encodes only the first 8, so a longer
                ' password is cut and a shorter one overwrites all old bytes.
                Value = Value.PadRight(8)
                Call New System.Text.ASCIIEncoding().GetBytes(Value, 0, 8, Data, eAdr.WriteProtectionPassword)
            End Set
        End Property
        <System.ComponentModel.Category("Device")> Public Property RSAddress() As Byte
            Get
                Return Data(eAdr.RSAddress)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.RSAddress) = Value
            End Set
        End Property
        ''' <summary>
        ''' The cast does not validate, so a stored byte outside 0 to 2 comes back as an unnamed
        ''' numeric eBaudrate value.
        ''' </summary>
        <System.ComponentModel.Category("Device")> Public Property Baudrate() As eBaudrate
            Get
                Return CType(Data(eAdr.Baudrate), eBaudrate)
            End Get
            Set(ByVal Value As eBaudrate)
                Data(eAdr.Baudrate) = Value
            End Set
        End Property
        <System.ComponentModel.Category("Device")> Public Property Protocol() As eProtocol
            Get
                Return CType(Data(eAdr.Protocol), eProtocol)
            End Get
            Set(ByVal Value As eProtocol)
                Data(eAdr.Protocol) = Value
            End Set
        End Property
        <System.ComponentModel.Category("Device")> Public Property Description() As String
            Get
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.Description, 12).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(12)
                Call New System.Text.ASCIIEncoding().GetBytes(Value, 0, 12, Data, eAdr.Description)
            End Set
        End Property
        <System.ComponentModel.Category("BitField1")> Public Property Display3rdLine() As Boolean
            Get
                Return (Data(eAdr.BitField1) And BitField1.Display3rdLine) > 0
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) Or BitField1.Display3rdLine)
                Else
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) And Not BitField1.Display3rdLine)
                End If
            End Set
        End Property
        <System.ComponentModel.Category("BitField1")> Public Property DisplayTwoDecimals() As Boolean
            Get
                Return (Data(eAdr.BitField1) And BitField1.DisplayTwoDecimals) > 0
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) Or BitField1.DisplayTwoDecimals)
                Else
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) And Not BitField1.DisplayTwoDecimals)
                End If
            End Set
        End Property
        <System.ComponentModel.Category("Display")> Public Property DisplayTimeout() As Byte
            Get
                Return Data(eAdr.DisplayTimeout)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.DisplayTimeout) = Value
            End Set
        End Property
        <System.ComponentModel.Category("Display")> Public Property DisplayContrast() As Byte
            Get
                Return Data(eAdr.DisplayContrast)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.DisplayContrast) = Value
            End Set
        End Property
        <System.ComponentModel.Category("Display")> Public Property DisplayBacklight() As eBacklight
            Get
                Return CType(Data(eAdr.DisplayBacklight), eBacklight)
            End Get
            Set(ByVal Value As eBacklight)
                Data(eAdr.DisplayBacklight) = Value
            End Set
        End Property
        <System.ComponentModel.Category("Device")> Public Property ProbeDescription() As String
            Get
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.ProbeDescription, 12).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(12)
                Call New System.Text.ASCIIEncoding().GetBytes(Value, 0, 12, Data, eAdr.ProbeDescription)
            End Set
        End Property
        ''' <summary>
        ''' Combines two bits. The getter is True only when both FixedValue1 (16) and FixedValue2
        ''' (32) are set, so a byte with just one of them reads as False. The setter always sets or
        ''' clears both bits together.
        ''' </summary>
        <System.ComponentModel.Category("BitField1")> Public Property FixValuesEnable() As Boolean
            Get
                Dim FixedValue1 As Boolean = (Data(eAdr.BitField1) And BitField1.FixedValue1) > 0
                Dim FixedValue2 As Boolean = (Data(eAdr.BitField1) And BitField1.FixedValue2) > 0
                Return FixedValue1 And FixedValue2
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) Or BitField1.FixedValue1)
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) Or BitField1.FixedValue2)
                Else
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) And Not BitField1.FixedValue1)
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) And Not BitField1.FixedValue2)
                End If
            End Set
        End Property
        <System.ComponentModel.Category("BitField1")> Public Property FixValuesIfNoProbe() As Boolean
            Get
                Return (Data(eAdr.BitField1) And BitField1.FixedValueIfNoProbe) > 0
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) Or BitField1.FixedValueIfNoProbe)
                Else
                    Data(eAdr.BitField1) = CByte(Data(eAdr.BitField1) And Not BitField1.FixedValueIfNoProbe)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Single-precision value in bytes 26 to 29; FixValue2 uses bytes 30 to 33.
        ''' </summary>
        <System.ComponentModel.Category("FixValue")> Public Property FixValue1() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.FixValue1)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FixValue1, 4)
            End Set
        End Property
        <System.ComponentModel.Category("FixValue")> Public Property FixValue2() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.FixValue2)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FixValue2, 4)
            End Set
        End Property
        <System.ComponentModel.Category("Unit")> Public Property UnitHumi() As eHumiUnit
            Get
                Return CType(Data(eAdr.UnitHumi), eHumiUnit)
            End Get
            Set(ByVal Value As eHumiUnit)
                Data(eAdr.UnitHumi) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Unit")> Public Property UnitHumiString() As String
            Get
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.UnitHumiString, 2).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(2)
                Call New System.Text.ASCIIEncoding().GetBytes(Value, 0, 2, Data, eAdr.UnitHumiString)
            End Set
        End Property
        <System.ComponentModel.Category("Unit")> Public Property UnitTemp() As eTempUnit
            Get
                Return CType(Data(eAdr.UnitTemp), eTempUnit)
            End Get
            Set(ByVal Value As eTempUnit)
                Data(eAdr.UnitTemp) = Value
            End Set
        End Property
        ''' <summary>
        ''' Byte 35 is shared: the high nibble holds output 1's range and the low nibble holds
        ''' output 2's range.
        ''' </summary>
        <System.ComponentModel.Category("Output")> Public Property Out1Range() As eEndstufe
            Get
                ' A nibble value that is not defined in eEndstufe reads as Unused. Example: byte
                ' 36 (hex 24) gives 2, which is Endstufe0_10V, while hex 31 gives 3, which falls
                ' back to Unused.
                Dim i As Integer = CType(Data(eAdr.Endstufe) >> 4, Integer)
                If System.Enum.IsDefined(GetType(eEndstufe), i) Then
                    Return CType(i, eEndstufe)
                Else
                    Return eEndstufe.Unused
                End If
            End Get
            Set(ByVal Value As eEndstufe)
                ' The new range is shifted into the high nibble and combined with the existing low
                ' nibble. Example: hex 24 with Endstufe4_20mA becomes hex 44.
                Dim i As Integer = CType(Value, Integer) << 4
                i = i Or (Data(eAdr.Endstufe) And &HFS)
                Data(eAdr.Endstufe) = CByte(i)
            End Set
        End Property
        <System.ComponentModel.Category("Output")> Public Property Out1Select() As eDataSelect
            Get
                Return CType(Data(eAdr.Out1Select), eDataSelect)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(eAdr.Out1Select) = Value
            End Set
        End Property
        ''' <summary>
        ''' Signed 16-bit values; Out1Low and Out1Hi take bytes 38 to 39 and 40 to 41, and the Out2
        ''' pair takes bytes 44 to 47.
        ''' </summary>
        <System.ComponentModel.Category("Output")> Public Property Out1Low() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdr.Out1Low)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out1Low, 2)
            End Set
        End Property
        <System.ComponentModel.Category("Output")> Public Property Out1Hi() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdr.Out1Hi)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out1Hi, 2)
            End Set
        End Property
        <System.ComponentModel.Category("Output")> Public Property Out2Range() As eEndstufe
            Get
                ' Reads only the low nibble; hex 24 gives 4, which is Endstufe4_20mA.
                Dim i As Integer = CType(Data(eAdr.Endstufe) And &HFS, Integer)
                If System.Enum.IsDefined(GetType(eEndstufe), i) Then
                    Return CType(i, eEndstufe)
                Else
                    Return eEndstufe.Unused
                End If
            End Get
            Set(ByVal Value As eEndstufe)
                ' Keeps output 1's high nibble from the old byte and replaces the low nibble with
                ' the new value. Example: hex 24 set to Endstufe0_10V becomes hex 22.
                Value = Value Or CType(Data(eAdr.Endstufe) And &HF0S, eEndstufe)
                Data(eAdr.Endstufe) = CByte(Value)
            End Set
        End Property
        <System.ComponentModel.Category("Output")> Public Property Out2Select() As eDataSelect
            Get
                Return CType(Data(eAdr.Out2Select), eDataSelect)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(eAdr.Out2Select) = Value
            End Set
        End Property
        <System.ComponentModel.Category("Output")> Public Property Out2Low() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdr.Out2Low)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out2Low, 2)
            End Set
        End Property
        <System.ComponentModel.Category("Output")> Public Property Out2Hi() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdr.Out2Hi)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out2Hi, 2)
            End Set
        End Property
        ''' <summary>
        ''' Each relay occupies a run of fields: source byte, delay byte, two signed 16-bit
        ''' thresholds and a 12-character description. Relay 1 spans offsets 158 to 176 and relay 2
        ''' spans 177 to 195.
        ''' </summary>
        <System.ComponentModel.Category("Relais")> Public Property Relais1Source() As eRelaisTrigger
            Get
                Return CType(Data(eAdr.Relais1Source), eRelaisTrigger)
            End Get
            Set(ByVal Value As eRelaisTrigger)
                Data(eAdr.Relais1Source) = Value
            End Set
        End Property
        <System.ComponentModel.Category("Relais")> Public Property Relais1Delay() As Byte
            Get
                Return Data(eAdr.Relais1Delay)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.Relais1Delay) = Value
            End Set
        End Property
        <System.ComponentModel.Category("Relais")> Public Property Relais1Low() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdr.Relais1Low)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Relais1Low, 2)
            End Set
        End Property
        <System.ComponentModel.Category("Relais")> Public Property Relais1High() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdr.Relais1High)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Relais1High, 2)
            End Set
        End Property
        ''' <summary>
        ''' Same 12-character pad and truncate rule as Description, stored at bytes 165 to 176.
        ''' </summary>
        <System.ComponentModel.Category("Relais")> Public Property Relais1Description() As String
            Get
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.Relais1Desc, 12).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(12)
                Call New System.Text.ASCIIEncoding().GetBytes(Value, 0, 12, Data, eAdr.Relais1Desc)
            End Set
        End Property
        <System.ComponentModel.Category("Relais")> Public Property Relais2Source() As eRelaisTrigger
            Get
                Return CType(Data(eAdr.Relais2Source), eRelaisTrigger)
            End Get
            Set(ByVal Value As eRelaisTrigger)
                Data(eAdr.Relais2Source) = Value
            End Set
        End Property
        <System.ComponentModel.Category("Relais")> Public Property Relais2Delay() As Byte
            Get
                Return Data(eAdr.Relais2Delay)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.Relais2Delay) = Value
            End Set
        End Property
        <System.ComponentModel.Category("Relais")> Public Property Relais2Low() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdr.Relais2Low)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Relais2Low, 2)
            End Set
        End Property
        <System.ComponentModel.Category("Relais")> Public Property Relais2High() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdr.Relais2High)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Relais2High, 2)
            End Set
        End Property
        ''' <summary>
        ''' Bytes 184 to 195. The bytes after it up to index 212 have no property, but SetData fills
        ''' them and GetData still sends them back unchanged.
        ''' </summary>
        <System.ComponentModel.Category("Relais")> Public Property Relais2Description() As String
            Get
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.Relais2Desc, 12).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(12)
                Call New System.Text.ASCIIEncoding().GetBytes(Value, 0, 12, Data, eAdr.Relais2Desc)
            End Set
        End Property

    End Class
End Class

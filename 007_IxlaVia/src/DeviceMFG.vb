Imports System.ComponentModel
Imports System.Text
Imports System.Xml.Serialization


Partial Public Class HygroClip

#Region "MFG"

    <Serializable(), _
    DescriptionAttribute("MFG"), _
    TypeConverterAttribute(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Partial Public Class DeviceMFG
        Implements IReadProperty, IWriteProperty

#Region "Platform-Config"
        ''' <summary>
        ''' Backing field for WriteMode. It lives outside the Data block, so changing it alters no
        ''' device byte.
        ''' </summary>
        Private m_WriteMode As eWriteMode
        Private m_FileVersion As String
#End Region

#Region "Consts"
        ''' <summary>
        ''' A 52-byte block at device address 0. Layout: bytes 0..3 feature bits, 4 ID char, 5..8
        ''' key assignments, 9..18 serial, 19..22 production date, 23 product ID, 24 hardware
        ''' version, 25 baud divider, 27..38 name, 39..42 ADC factors, 43 quartz flag.
        ''' </summary>
        Private Const ADDRESS As Integer = 0
        ''' <summary>
        ''' With ADDRESS 0, the block spans device addresses 0..51. Among the properties here, the
        ''' highest offset touched is 43, and bytes 26 and 44..51 have no accessor.
        ''' </summary>
        Private Const LENGTH As Integer = 52
#End Region

#Region "Var"
#End Region

#Region "Pro"

        ''' <summary>
        ''' XmlIgnore keeps XmlSerializer from writing or reading this setting, so serialized output
        ''' holds only the byte-backed properties. Category places it in its own PropertyGrid group
        ''' apart from MFG and MFG-Bits.
        ''' </summary>
        <XmlIgnore()> _
        <Category("Write-Settings")> _
        Public Property WriteMode() As eWriteMode
            Get
                Return m_WriteMode
            End Get
            Set(ByVal value As eWriteMode)
                m_WriteMode = value
            End Set
        End Property

        ''' <summary>
        ''' Feature bits: the getter tests one mask, and the setter ORs the mask in or ANDs with its
        ''' complement, leaving the other bits intact. For example, 254 = 255 - 1. When changing a
        ''' mask, change both the test and the complement. Byte 0 uses masks 1, 2, 4, 8, 16, 64 and
        ''' 128.
        ''' </summary>
        <Category("MFG-Bits")> _
        Public Property FixedValues() As Boolean
            Get
                ' A VB Boolean local starts as False, so the getter needs no Else branch and
                ' returns True only when the masked bit is set.
                Dim Value As Boolean
                ' Byte And Integer yields an Integer equal to either 0 or the mask. For Data(0) =
                ' 69 (binary 01000101), 69 And 1 = 1, so FixedValues reads True.
                If (Data(0) And 1) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    ' ORing a byte with a mask below 256 never exceeds 255, so CByte cannot
                    ' overflow here. Setting a bit that is already set leaves the byte unchanged.
                    Data(0) = CByte(Data(0) Or 1)
                Else
                    ' Clearing keeps every other bit as read. For example, 69 And 254 = 68, so
                    ' HighVoltageVCC (4) and LCD (64) stay set. Bit 32 of byte 0 has no property,
                    ' but it is carried through unchanged.
                    Data(0) = CByte(Data(0) And 254)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property RS485() As Boolean
            Get
                Dim Value As Boolean
                ' With Data(0) = 69, 69 And 2 = 0, so RS485 reads False while FixedValues, which
                ' shares the byte, reads True.
                If (Data(0) And 2) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(0) = CByte(Data(0) Or 2)
                Else
                    ' For example, 3 And 253 = 1: RS485 is cleared and FixedValues stays set.
                    Data(0) = CByte(Data(0) And 253)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property HighVoltageVCC() As Boolean
            Get
                Dim Value As Boolean
                ' With Data(0) = 69, 69 And 4 = 4, so this reads True.
                If (Data(0) And 4) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(0) = CByte(Data(0) Or 4)
                Else
                    ' For example, 69 And 251 = 65, which removes only bit 4 and keeps LCD and
                    ' FixedValues.
                    Data(0) = CByte(Data(0) And 251)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property BatteryMeasure() As Boolean
            Get
                Dim Value As Boolean
                ' Data(0) = 8 reads True here and False for every other byte 0 flag.
                If (Data(0) And 8) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(0) = CByte(Data(0) Or 8)
                Else
                    ' On an all-ones byte, 255 And 247 = 247, so only this bit drops.
                    Data(0) = CByte(Data(0) And 247)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property IgnoreLanguage() As Boolean
            Get
                Dim Value As Boolean
                ' Mask 16 is bit 4. Data(0) = 16 or 17 reads True, and 15 reads False.
                If (Data(0) And 16) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(0) = CByte(Data(0) Or 16)
                Else
                    Data(0) = CByte(Data(0) And 239)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property LCD() As Boolean
            Get
                Dim Value As Boolean
                ' The mask jumps from 16 to 64 and skips 32. Data(0) = 32 therefore reads False
                ' here and for every other byte 0 property.
                If (Data(0) And 64) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(0) = CByte(Data(0) Or 64)
                Else
                    Data(0) = CByte(Data(0) And 191)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property Backlight() As Boolean
            Get
                Dim Value As Boolean
                ' Mask 128 is the top bit, so any Data(0) value of 128 or more reads True.
                If (Data(0) And 128) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(0) = CByte(Data(0) Or 128)
                Else
                    ' 127 clears only the top bit. For example, 200 And 127 = 72.
                    Data(0) = CByte(Data(0) And 127)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Byte 1 uses masks 1, 2, 4, 8, 16, 32 and 128. Each clearing value is 255 minus the mask,
        ''' such as 223 = 255 - 32.
        ''' </summary>
        <Category("MFG-Bits")> _
        Public Property AnalogOut1() As Boolean
            Get
                Dim Value As Boolean
                ' Byte 1 is a separate bank. Setting AnalogOut1 changes only Data(1), never
                ' FixedValues in Data(0), even though both use mask 1.
                If (Data(1) And 1) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(1) = CByte(Data(1) Or 1)
                Else
                    Data(1) = CByte(Data(1) And 254)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property AnalogOut2() As Boolean
            Get
                Dim Value As Boolean
                ' Data(1) = 3 reads True for both AnalogOut1 and AnalogOut2; the two bits are
                ' independent.
                If (Data(1) And 2) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(1) = CByte(Data(1) Or 2)
                Else
                    Data(1) = CByte(Data(1) And 253)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property Relais1() As Boolean
            Get
                Dim Value As Boolean
                ' Mask 4 is bit 2 of byte 1. Data(1) = 12 reads True for both Relais1 and Relais2.
                If (Data(1) And 4) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(1) = CByte(Data(1) Or 4)
                Else
                    Data(1) = CByte(Data(1) And 251)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property Relais2() As Boolean
            Get
                Dim Value As Boolean
                ' For example, 12 And 8 = 8, so Relais2 is True.
                If (Data(1) And 8) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(1) = CByte(Data(1) Or 8)
                Else
                    Data(1) = CByte(Data(1) And 247)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property AnalogRefValue1() As Boolean
            Get
                Dim Value As Boolean
                ' Data(1) = 48 reads True for both reference flags, since 48 = 16 + 32.
                If (Data(1) And 16) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(1) = CByte(Data(1) Or 16)
                Else
                    Data(1) = CByte(Data(1) And 239)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property AnalogRefValue2() As Boolean
            Get
                Dim Value As Boolean
                ' For example, 48 And 32 = 32, so this reads True.
                If (Data(1) And 32) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(1) = CByte(Data(1) Or 32)
                Else
                    ' Clearing with 223 on 48 gives 16, so AnalogRefValue1 stays set.
                    Data(1) = CByte(Data(1) And 223)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property AwUnit() As Boolean
            Get
                Dim Value As Boolean
                ' Bit 64 of byte 1 has no property. Clearing AwUnit keeps it: 192 And 127 = 64.
                If (Data(1) And 128) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(1) = CByte(Data(1) Or 128)
                Else
                    Data(1) = CByte(Data(1) And 127)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Byte 2 uses all eight masks, from 1 to 128.
        ''' </summary>
        <Category("MFG-Bits")> _
        Public Property AdjustTemp() As Boolean
            Get
                Dim Value As Boolean
                ' Byte 2 uses every bit, so Data(2) = 255 reads True for all eight of its
                ' properties, and 0 reads all of them False.
                If (Data(2) And 1) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or 1)
                Else
                    Data(2) = CByte(Data(2) And 254)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property AdjustHumiSingle() As Boolean
            Get
                Dim Value As Boolean
                ' This flag and AdjustHumiMultiple are separate bits, and nothing here keeps them
                ' exclusive. Data(2) = 6 reads True for both.
                If (Data(2) And 2) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or 2)
                Else
                    Data(2) = CByte(Data(2) And 253)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property AdjustHumiMultiple() As Boolean
            Get
                Dim Value As Boolean
                ' For example, 6 And 4 = 4, so AdjustHumiMultiple is True.
                If (Data(2) And 4) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or 4)
                Else
                    Data(2) = CByte(Data(2) And 251)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property PT1000() As Boolean
            Get
                Dim Value As Boolean
                ' For example, 40 And 8 = 8, so PT1000 is True; with 40 = 8 + 32, TempMeasure is
                ' True as well.
                If (Data(2) And 8) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or 8)
                Else
                    Data(2) = CByte(Data(2) And 247)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property TempHighRange() As Boolean
            Get
                Dim Value As Boolean
                ' Mask 16 is bit 4 of byte 2, and it is independent of PT1000 and TempMeasure.
                If (Data(2) And 16) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or 16)
                Else
                    Data(2) = CByte(Data(2) And 239)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property TempMeasure() As Boolean
            Get
                Dim Value As Boolean
                ' For example, 40 And 32 = 32, so TempMeasure is True.
                If (Data(2) And 32) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or 32)
                Else
                    Data(2) = CByte(Data(2) And 223)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property HumiMeasure() As Boolean
            Get
                Dim Value As Boolean
                ' Mask 64 is bit 6 of byte 2. Data(2) = 96 reads True for both TempMeasure and
                ' HumiMeasure.
                If (Data(2) And 64) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or 64)
                Else
                    Data(2) = CByte(Data(2) And 191)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property Guarding() As Boolean
            Get
                Dim Value As Boolean
                ' Any Data(2) value of 128 or more reads True here.
                If (Data(2) And 128) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or 128)
                Else
                    Data(2) = CByte(Data(2) And 127)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Byte 3 uses masks 1, 2, 16, 64 and 128.
        ''' </summary>
        <Category("MFG-Bits")> _
        Public Property Keys() As Boolean
            Get
                Dim Value As Boolean
                ' This bit is separate from the four key assignments in bytes 5..8, and setting
                ' those leaves it untouched.
                If (Data(3) And 1) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(3) = CByte(Data(3) Or 1)
                Else
                    Data(3) = CByte(Data(3) And 254)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property DisplayUpsideDown() As Boolean
            Get
                Dim Value As Boolean
                ' Mask 2 is bit 1 of byte 3. Data(3) = 3 reads True for both Keys and
                ' DisplayUpsideDown.
                If (Data(3) And 2) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(3) = CByte(Data(3) Or 2)
                Else
                    Data(3) = CByte(Data(3) And 253)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property LoggingInternal() As Boolean
            Get
                Dim Value As Boolean
                ' Byte 3 has no property for masks 4, 8 or 32. Data(3) = 4 therefore reads False
                ' for every byte 3 flag.
                If (Data(3) And 16) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(3) = CByte(Data(3) Or 16)
                Else
                    Data(3) = CByte(Data(3) And 239)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property Simulator() As Boolean
            Get
                Dim Value As Boolean
                ' For example, 80 And 64 = 64, so Simulator is True; with 80 = 64 + 16,
                ' LoggingInternal is True as well.
                If (Data(3) And 64) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(3) = CByte(Data(3) Or 64)
                Else
                    Data(3) = CByte(Data(3) And 191)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property SensorQualityDisable() As Boolean
            Get
                Dim Value As Boolean
                ' Any Data(3) value of 128 or more reads True here.
                If (Data(3) And 128) > 0 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(3) = CByte(Data(3) Or 128)
                Else
                    ' For example, 255 And 127 = 127, which leaves the unnamed bits 4, 8 and 32
                    ' set.
                    Data(3) = CByte(Data(3) And 127)
                End If
            End Set
        End Property

        ''' <summary>
        ''' One byte holds the character. Asc codes outside 0..255 make CByte throw, so only
        ''' single-byte characters can be stored.
        ''' </summary>
        <Category("MFG")> _
        Public Property IDChar() As Char
            Get
                ' Chr maps codes 128..255 through the current ANSI code page. Only codes 0..127
                ' therefore round-trip to the same character on every system.
                Return Chr(Data(4))
            End Get
            Set(ByVal Value As Char)
                ' Asc also goes through the ANSI code page, so a Char that has no single-byte form
                ' there does not store its own Unicode value.
                Data(4) = CByte(Asc(Value))
            End Set
        End Property

        ''' <summary>
        ''' Bytes 5..8 each hold one eKey. The cast does not check that the stored byte is a defined
        ''' member, so an unknown value passes through as a number.
        ''' </summary>
        <Category("MFG")> _
        Public Property KeyP30() As eKey
            Get
                ' An unknown byte, such as 200, comes back as eKey value 200 rather than raising
                ' an error.
                Return CType(Data(5), eKey)
            End Get
            Set(ByVal Value As eKey)
                ' Under VB's default integer overflow checking, an eKey value outside 0..255
                ' raises OverflowException here instead of being truncated.
                Data(5) = CType(Value, Byte)
            End Set
        End Property

        <Category("MFG")> _
        Public Property KeyP31() As eKey
            Get
                ' Byte 6 follows the same cast rules as KeyP30.
                Return CType(Data(6), eKey)
            End Get
            Set(ByVal Value As eKey)
                Data(6) = CType(Value, Byte)
            End Set
        End Property

        <Category("MFG")> _
        Public Property KeyP30P31() As eKey
            Get
                ' Byte 7 is independent of bytes 5 and 6. Setting the combined key changes neither
                ' single-key assignment.
                Return CType(Data(7), eKey)
            End Get
            Set(ByVal Value As eKey)
                Data(7) = CType(Value, Byte)
            End Set
        End Property

        <Category("MFG")> _
        Public Property KeyP32() As eKey
            Get
                ' Byte 8 is the last key byte, and the serial number starts right after it at byte
                ' 9.
                Return CType(Data(8), eKey)
            End Get
            Set(ByVal Value As eKey)
                Data(8) = CType(Value, Byte)
            End Set
        End Property

        ''' <summary>
        ''' Bytes 9..18 hold 10 ASCII characters. The setter left-pads with '0', so "12345" is
        ''' stored as "0000012345". Only the first 10 characters are written, and the getter trims
        ''' whitespace but keeps the zeros.
        ''' </summary>
        <Category("MFG")> _
        Public Property SerialNumber() As String
            Get
                ' ASCIIEncoding turns each byte above 127 into '?'. Trim also strips leading
                ' spaces, so a stored " 12345678 " reads back as "12345678".
                Return New System.Text.ASCIIEncoding().GetString(Data, 9, 10).Trim
            End Get
            Set(ByVal value As String)
                ' PadLeft throws NullReferenceException on Nothing before any byte changes. A
                ' value of 10 or more characters is left as it is.
                value = value.PadLeft(10, "0"c)
                ' Padding guarantees at least 10 characters, so a charCount of 10 stays in range.
                ' Non-ASCII characters are written as '?' bytes.
                Call New System.Text.ASCIIEncoding().GetBytes(value, 0, 10, Data, 9)
            End Set
        End Property

        <Category("MFG")> _
        Public Property ProdDate() As Date
            Get
                ' Bytes 19..22 hold unsigned seconds since the base date, in BitConverter byte
                ' order. For example, 86400 (bytes 80 51 01 00) is one day after the base.
                Dim sec As UInt32 = BitConverter.ToUInt32(Data, 19)
                ' UInt32 seconds cover at most about 136 years, so AddSeconds stays within the
                ' Date range for every stored value.
                Return #1/1/2007#.AddSeconds(sec)
            End Get
            Set(ByVal value As Date)
                Dim bytes As Byte()
                ' CUInt throws for dates before the base date and for more than UInt32.MaxValue
                ' seconds after it. All four bytes are replaced.
                bytes = BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2007#, value)))
                ' bytes(0) goes to the lowest offset, 19, which matches the order ToUInt32 reads
                ' in the getter. A written count therefore reads back unchanged.
                Data(19) = bytes(0)
                Data(20) = bytes(1)
                Data(21) = bytes(2)
                Data(22) = bytes(3)
            End Set
        End Property

        ''' <summary>
        ''' The value is read-only and recomputed on every get from ProdID and ProdDate, so setting
        ''' either one changes it. A UInt32 count has at most 10 digits, so the part after the dash
        ''' is always exactly 10 digits.
        ''' </summary>
        <Category("MFG")> _
        Public ReadOnly Property ProdIDString() As String
            Get
                ' The product ID plus the same seconds count, zero-padded to 10 digits: ID 3 with
                ' 86400 gives "3-0000086400".
                Return CStr(ProdID) + "-" + Format(DateDiff(DateInterval.Second, #1/1/2007#, ProdDate), "0000000000")
            End Get
        End Property

        <Category("MFG")> _
        Public Property ProdID() As Byte
            Get
                ' The raw byte is returned unchanged, and the setter accepts the whole range
                ' 0..255 without a check.
                Return Data(23)
            End Get
            Set(ByVal value As Byte)
                Data(23) = value
            End Set
        End Property

        <Category("MFG")> _
        Public Property HWVersion() As Byte
            Get
                ' Byte 24 is returned as is, with no range check in either direction.
                Return Data(24)
            End Get
            Set(ByVal value As Byte)
                Data(24) = value
            End Set
        End Property

        <Category("MFG")> _
        Public Property BaudrateDivider() As Byte
            Get
                ' Byte 25 is stored raw. Any value, including 0, is accepted.
                Return Data(25)
            End Get
            Set(ByVal value As Byte)
                Data(25) = value
            End Set
        End Property

        ''' <summary>
        ''' Bytes 27..38 hold 12 ASCII characters. Names are space-padded on write and cut to 12,
        ''' and trailing spaces are trimmed on read.
        ''' </summary>
        <Category("MFG")> _
        Public Property DeviceName() As String
            Get
                ' Trim also strips leading spaces, so a name written as "  AB" reads back as "AB".
                ' Bytes above 127 read as '?'.
                Return New System.Text.ASCIIEncoding().GetString(Data, 27, 12).Trim
            End Get
            Set(ByVal value As String)
                ' PadRight(12) makes the string at least 12 characters long, so GetBytes with
                ' count 12 stays in range. Nothing throws NullReferenceException before any byte
                ' changes.
                value = value.PadRight(12)
                Call New System.Text.ASCIIEncoding().GetBytes(value, 0, 12, Data, 27)
            End Set
        End Property

        ''' <summary>
        ''' Bytes 39..40 and 41..42 hold signed 16-bit values in BitConverter byte order.
        ''' </summary>
        <Category("MFG")> _
        Public Property ADCFactor1() As Int16
            Get
                ' On a little-endian machine, bytes 2C 01 at offsets 39..40 return 300, and FF FF
                ' returns -1.
                Return BitConverter.ToInt16(Data, 39)
            End Get
            Set(ByVal value As Int16)
                ' GetBytes and ToInt16 share the same byte order, so the full range -32768..32767
                ' round-trips.
                Dim bytes() As Byte = BitConverter.GetBytes(value)
                Data(39) = bytes(0)
                Data(40) = bytes(1)
            End Set
        End Property

        <Category("MFG")> _
        Public Property ADCFactor2() As Int16
            Get
                ' Bytes 41..42 use the same layout and do not overlap ADCFactor1.
                Return BitConverter.ToInt16(Data, 41)
            End Get
            Set(ByVal value As Int16)
                Dim bytes() As Byte = BitConverter.GetBytes(value)
                Data(41) = bytes(0)
                Data(42) = bytes(1)
            End Set
        End Property

        ''' <summary>
        ''' A whole-byte flag rather than a bit: only exactly 165 reads as True, any other value
        ''' reads False, and clearing writes 0.
        ''' </summary>
        <Category("MFG-Bits")> _
        Public Property Quartz2MHz() As Boolean
            Get
                Dim Value As Boolean
                ' This is an equality test, not a mask. Data(43) = 1 or 255 reads False, unlike
                ' the bit flags, where any set bit counts.
                If Data(43) = 165 Then
                    Value = True
                End If
                Return Value
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    ' Writing the full byte replaces any earlier value, so True always stores
                    ' exactly 165 and reads back as True.
                    Data(43) = 165
                Else
                    Data(43) = 0
                End If
            End Set
        End Property

#End Region 'Properties

    End Class

#End Region
End Class

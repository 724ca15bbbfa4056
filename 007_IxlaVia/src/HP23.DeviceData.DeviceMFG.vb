' Holds the device's 64-byte manufacturing block as raw bytes and shows its fields as typed
' properties in a property grid. SetData fills the block from the hex reply to ReadCommand and
' switches WriteMode to WRITE_ALL. Each property then reads or writes its own bytes at the offsets
' listed in eAdr. GetData turns the block back into hex strings that start with an address, and
' WriteCommand returns the matching "HWR" commands. WriteMode chooses which part of the block is
' sent, and SlaveMode splits a full write into two 32-byte halves. For the same settings both
' arrays have the same length, so callers can pair them by index.
Imports System.ComponentModel
Imports System.Text
Imports System.Xml.Serialization

Partial Public Class HP23

    <Serializable(), _
    TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class DeviceMFG
        Implements IReadProperty
        Implements IWriteProperty


#Region "private"

        ''' <summary>
        ''' The block starts at device address 0 and is 64 bytes long, so ReadCommand is "HRD
        ''' 00000040" and SetData needs 128 hex characters.
        ''' </summary>
        Protected Const ADDRESS As Integer = &H0
        Protected Const LENGTH As Integer = &H40
        ''' <summary>
        ''' Backing store for every field property; the constructor sizes it to LENGTH bytes.
        ''' </summary>
        Protected Data() As Byte
        Private m_SlaveMode As Boolean
        ''' <summary>
        ''' A new object starts with WRITE_FILE_RELEVANT, and every successful SetData switches it
        ''' to WRITE_ALL.
        ''' </summary>
        Private m_WriteMode As eWriteMode
        Private m_FileVersion As String


#End Region


#Region "Enum"
        ''' <summary>
        ''' Byte offsets inside Data. A field that spans several bytes runs up to the next member,
        ''' so MFG_Name covers bytes 8–19 and MFG_SerialNr covers bytes 30–39.
        ''' </summary>
        Public Enum eAdr
            MFG_Bits1 = &H0I                    'Bit 0:  ADC
            'Bit 1:  DAC
            'Bit 2:  Relais 1
            'Bit 3:  Batterie
            'Bit 4:  Beeper

            MFG_Bits2 = &H1I                    'Bit 0:  OUT 4...20mA WQ
            'Bit 1:  Batch-Logging enabled
            'Bit 2:  Interval-Logging enabled

            MFG_DeviceTyp = &H2I
            MFG_ID = &H3I
            MFG_Key1 = &H4I
            MFG_Key2 = &H5I
            MFG_Key3 = &H6I
            MFG_Key4 = &H7I
            MFG_Name = &H8I
            MFG_Reserve = &H14I                 'Mittelpunkttrennung für Anpassung ADC/DAC

            MFG_SerialNr = &H1EI                '8-stellig
            MFG_ADC1 = &H28I
            MFG_ADC2 = &H2AI
            MFG_Ubatt = &H2CI
            MFG_Uusb = &H2EI

            MFG_RPC_Date = &H30I
            MFG_RPC_ID = &H34I
            MFG_HWVersion = &H35I
            MFG_Reserve2 = &H36I
        End Enum

        Public Enum eKeys
            KEY_NONE = 0
            KEY_MENU = 1
            KEY_UP = 2
            KEY_DOWN = 3
            KEY_ENTER = 4
        End Enum

        ''' <summary>
        ''' WRITE_FILE_RELEVANT sends bytes 0–29, WRITE_SERIALNUMBER sends only bytes 30–39 and
        ''' WRITE_ALL sends the whole block; see GetData.
        ''' </summary>
        Public Enum eWriteMode
            WRITE_FILE_RELEVANT = 0
            WRITE_ALL = 1
            WRITE_SERIALNUMBER = 2
        End Enum

#End Region

#Region "Public Properties"
        ''' <summary>
        ''' XmlIgnore keeps this write setting, and WriteMode below, out of XmlSerializer output.
        ''' </summary>
        <Category("Write-Settings")> _
        <XmlIgnore()> _
        Public Property SlaveMode() As Boolean
            Get
                Return m_SlaveMode
            End Get
            Set(ByVal value As Boolean)
                m_SlaveMode = value

            End Set
        End Property


        <Category("Write-Settings")> _
        <XmlIgnore()> _
        Public Property WriteMode() As eWriteMode
            Get
                Return m_WriteMode
            End Get
            Set(ByVal value As eWriteMode)
                m_WriteMode = value

            End Set
        End Property


        <Category("MFG-Bits")> _
        Public Property ADC() As Boolean
            Get
                ' Each flag property tests one bit of MFG_Bits1 or MFG_Bits2. The setter either
                ' ORs the bit in or ANDs with its complement, so the other bits of the byte are
                ' kept. ADC is bit 0 of MFG_Bits1, and the next four flags follow as bits 1 to 4.
                ADC = False
                If Data(eAdr.MFG_Bits1) And &H1 Then ADC = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.MFG_Bits1) = CByte(Data(eAdr.MFG_Bits1) Or &H1I)
                Else
                    Data(eAdr.MFG_Bits1) = CByte(Data(eAdr.MFG_Bits1) And &HFEI)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property DAC() As Boolean
            Get
                DAC = False
                If Data(eAdr.MFG_Bits1) And &H2 Then DAC = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.MFG_Bits1) = CByte(Data(eAdr.MFG_Bits1) Or &H2I)
                Else
                    Data(eAdr.MFG_Bits1) = CByte(Data(eAdr.MFG_Bits1) And &HFDI)
                End If
            End Set
        End Property
        <Category("MFG-Bits")> _
        Public Property Relais() As Boolean
            Get
                Relais = False
                If Data(eAdr.MFG_Bits1) And &H4 Then Relais = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.MFG_Bits1) = CByte(Data(eAdr.MFG_Bits1) Or &H4I)
                Else
                    Data(eAdr.MFG_Bits1) = CByte(Data(eAdr.MFG_Bits1) And &HFBI)
                End If
            End Set
        End Property
        <Category("MFG-Bits")> _
        Public Property Battery() As Boolean
            Get
                Battery = False
                If Data(eAdr.MFG_Bits1) And &H8 Then Battery = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.MFG_Bits1) = CByte(Data(eAdr.MFG_Bits1) Or &H8I)
                Else
                    Data(eAdr.MFG_Bits1) = CByte(Data(eAdr.MFG_Bits1) And &HF7I)
                End If
            End Set
        End Property
        <Category("MFG-Bits")> _
        Public Property Beeper() As Boolean
            Get
                Beeper = False
                If Data(eAdr.MFG_Bits1) And &H10 Then Beeper = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.MFG_Bits1) = CByte(Data(eAdr.MFG_Bits1) Or &H10I)
                Else
                    Data(eAdr.MFG_Bits1) = CByte(Data(eAdr.MFG_Bits1) And &HEFI)
                End If
            End Set
        End Property

        ''' <summary>
        ''' BeeperAWQ uses bit 5 (&amp;H20) of MFG_Bits1.
        ''' </summary>
        <Category("MFG-Bits")> _
        Public Property BeeperAWQ() As Boolean
            Get
                BeeperAWQ = False
                If Data(eAdr.MFG_Bits1) And &H20 Then BeeperAWQ = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.MFG_Bits1) = CByte(Data(eAdr.MFG_Bits1) Or &H20I)
                Else
                    Data(eAdr.MFG_Bits1) = CByte(Data(eAdr.MFG_Bits1) And &HDFI)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The next three flags use MFG_Bits2: AwQuick is bit 0, BatchLogging bit 1 and
        ''' IntervalLogging bit 2.
        ''' </summary>
        <Category("MFG-Bits")> _
        Public Property AwQuick() As Boolean
            Get
                AwQuick = False
                If Data(eAdr.MFG_Bits2) And &H1 Then AwQuick = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.MFG_Bits2) = CByte(Data(eAdr.MFG_Bits2) Or &H1I)
                Else
                    Data(eAdr.MFG_Bits2) = CByte(Data(eAdr.MFG_Bits2) And &HFE)
                End If
            End Set
        End Property


        <Category("MFG-Bits")> _
        Public Property BatchLogging() As Boolean
            Get
                BatchLogging = False
                If Data(eAdr.MFG_Bits2) And &H2 Then BatchLogging = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.MFG_Bits2) = CByte(Data(eAdr.MFG_Bits2) Or &H2I)
                Else
                    Data(eAdr.MFG_Bits2) = CByte(Data(eAdr.MFG_Bits2) And &HFD)
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property IntervalLogging() As Boolean
            Get
                IntervalLogging = False
                If Data(eAdr.MFG_Bits2) And &H4 Then IntervalLogging = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.MFG_Bits2) = CByte(Data(eAdr.MFG_Bits2) Or &H4I)
                Else
                    Data(eAdr.MFG_Bits2) = CByte(Data(eAdr.MFG_Bits2) And &HFBI)
                End If
            End Set
        End Property


        <Category("MFG")> _
        Public Property DeviceTyp() As Byte
            Get
                Return Data(eAdr.MFG_DeviceTyp)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_DeviceTyp) = Value
            End Set
        End Property

        <Category("MFG")> _
        Public Property IDChar() As Char
            Get
                ' The byte is read back as a character code. The setter throws in CByte if the
                ' character's code does not fit in a byte.
                Return Chr(Data(eAdr.MFG_ID))
            End Get
            Set(ByVal Value As Char)
                Data(eAdr.MFG_ID) = CByte(Microsoft.VisualBasic.Asc(Value))
            End Set
        End Property

        <Category("MFG")> _
        Public Property ProbeCount() As Integer
            Get
                ' The three count properties each store one byte, at MFG_Key2, MFG_Key3 and
                ' MFG_Key4. CByte throws for values outside 0–255.
                Return Data(eAdr.MFG_Key2)
            End Get
            Set(ByVal Value As Integer)
                Data(eAdr.MFG_Key2) = CByte(Value)
            End Set
        End Property

        <Category("MFG")> _
        Public Property DACCount() As Integer
            Get
                Return Data(eAdr.MFG_Key3)
            End Get
            Set(ByVal Value As Integer)
                Data(eAdr.MFG_Key3) = CByte(Value)
            End Set
        End Property
        <Category("MFG")> _
        Public Property RelaisCount() As Integer
            Get
                Return Data(eAdr.MFG_Key4)
            End Get
            Set(ByVal Value As Integer)
                Data(eAdr.MFG_Key4) = CByte(Value)
            End Set
        End Property

        <Category("MFG")> _
        Public Property DeviceName() As String
            Get
                ' Reads twelve ASCII bytes starting at MFG_Name, and the getter trims spaces. The
                ' setter pads with spaces and stores only the first 12 characters, so
                ' "ABCDEFGHIJKLMN" is stored as "ABCDEFGHIJKL".
                Return (New ASCIIEncoding).GetString(Data, eAdr.MFG_Name, 12).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(12)
                Call (New ASCIIEncoding).GetBytes(Value, 0, 12, Data, eAdr.MFG_Name)
            End Set
        End Property

        <Category("MFG")> _
        Public Property SerialNumber() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, eAdr.MFG_SerialNr, 10).Trim()
            End Get
            Set(ByVal Value As String)
                ' Stores ten ASCII characters at MFG_SerialNr, padded on the left with '0', so
                ' "1234" becomes "0000001234". A longer value is cut to its first ten characters.
                Value = Value.PadLeft(10, "0"c)
                Call (New ASCIIEncoding).GetBytes(Value, 0, 10, Data, eAdr.MFG_SerialNr)
            End Set
        End Property
        <Category("MFG")> _
        Public Property UbattFactor() As UInt16
            Get
                ' Each of the four factor properties keeps a UInt16 in two bytes, copied in
                ' BitConverter's byte order so that getter and setter agree.
                Return BitConverter.ToUInt16(Data, eAdr.MFG_Ubatt)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(eAdr.MFG_Ubatt) = newData(0)
                Data(eAdr.MFG_Ubatt + 1) = newData(1)

            End Set
        End Property

        <Category("MFG")> _
        Public Property UusbFactor() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.MFG_Uusb)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(eAdr.MFG_Uusb) = newData(0)
                Data(eAdr.MFG_Uusb + 1) = newData(1)

            End Set
        End Property

        <Category("MFG")> _
        Public Property ADCFactor1() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.MFG_ADC1)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(eAdr.MFG_ADC1) = newData(0)
                Data(eAdr.MFG_ADC1 + 1) = newData(1)

            End Set
        End Property


        <Category("MFG")> _
        Public Property ADCFactor2() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.MFG_ADC2)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(eAdr.MFG_ADC2) = newData(0)
                Data(eAdr.MFG_ADC2 + 1) = newData(1)

            End Set
        End Property

        <Category("MFG")> _
        Public Property ProdDate() As Date
            Get
                Dim Secs As UInt32
                ' Stored as a 32-bit count of 5-second steps from 1 January 2007. 17280 steps are
                ' 86400 seconds, which gives 2 January 2007.
                Secs = BitConverter.ToUInt32(Data, eAdr.MFG_RPC_Date)
                Return #1/1/2007#.AddSeconds(Secs * 5)

            End Get
            Set(ByVal Value As Date)
                Dim newData() As Byte
                Dim secs As UInt32

                ' The seconds are divided down to whole 5-second steps, so any remainder is lost.
                ' CUInt throws for dates before 2007.
                secs = CUInt(DateDiff(DateInterval.Second, #1/1/2007#, Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) \ 5)
                newData = BitConverter.GetBytes(secs)
                Data(eAdr.MFG_RPC_Date) = newData(0)
                Data(eAdr.MFG_RPC_Date + 1) = newData(1)
                Data(eAdr.MFG_RPC_Date + 2) = newData(2)
                Data(eAdr.MFG_RPC_Date + 3) = newData(3)

            End Set
        End Property

        <Category("MFG")> _
        Public Property ProdID() As Byte
            Get
                Return Data(eAdr.MFG_RPC_ID)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_RPC_ID) = Value
            End Set
        End Property


        <Category("MFG")> _
        Public ReadOnly Property ProdIDString() As String
            Get
                ' Joins the ID, a dash and the seconds since 2007 as ten digits. ProdID 3 with
                ' ProdDate 2 January 2007 gives "3-0000086400". ProdDate is always a multiple of 5
                ' seconds, so the number ends in 0 or 5.
                Return CStr(ProdID) & "-" & Format(DateDiff(DateInterval.Second, #1/1/2007#, ProdDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1), "0000000000")

            End Get
        End Property


        <Category("MFG")> _
        Public Property HWVersion() As Byte
            Get
                Return Data(eAdr.MFG_HWVersion)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_HWVersion) = Value
            End Set
        End Property

        <Category("Version")> _
        Public Property FileVersion As String
            Get
                Return m_FileVersion
            End Get
            Set(ByVal value As String)
                m_FileVersion = value
            End Set
        End Property
        Public ReadOnly Property ReadCommand() As String
            Get
                Return "HRD " & Format$(ADDRESS, "X4") & Format$(LENGTH, "X4")
            End Get
        End Property

        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Returns one "HWR" for each string GetData returns: two only for a full write in
                ' slave mode, one otherwise.
                Dim myCommand(0) As String

                myCommand(0) = "HWR"
                If m_WriteMode = eWriteMode.WRITE_ALL And SlaveMode Then
                    ReDim myCommand(1)
                    myCommand(0) = "HWR"
                    myCommand(1) = "HWR"
                End If
                Return myCommand
            End Get
        End Property


#End Region

#Region "Public Methodes"


        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim i As Integer
            Try
                For i = 0 To LENGTH - 1
                    ' Two hex characters per byte. A reply shorter than 128 characters throws,
                    ' which leaves the bytes already parsed in Data and WriteMode unchanged.
                    Data(i) = CByte(Val("&H0" & DataString.Substring(i * 2, 2)))
                Next
                ' After a full read the whole block is known, so the next write sends all of it.
                m_WriteMode = eWriteMode.WRITE_ALL
            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Sub

        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim myCommand(0) As String
            Dim i As Integer

            ' Every string is a four-digit hex start address followed by two hex characters per
            ' byte. A full write is "0000" plus all 64 bytes; in slave mode it is split into
            ' "0000" with bytes 0–31 and "0020" with bytes 32–63.
            If m_WriteMode = eWriteMode.WRITE_ALL And Not SlaveMode Then
                myCommand(0) = "0000"
                For i = 0 To 63
                    myCommand(0) += Format$(Data(i), "X2")
                Next
            ElseIf m_WriteMode = eWriteMode.WRITE_ALL And SlaveMode Then
                ReDim myCommand(1)
                myCommand(0) = "0000"
                For i = 0 To 31
                    myCommand(0) += Format$(Data(i), "X2")
                Next
                myCommand(1) = "0020"
                For i = 32 To 63
                    myCommand(1) += Format$(Data(i), "X2")
                Next
            ElseIf m_WriteMode = eWriteMode.WRITE_FILE_RELEVANT Then
                ' Bytes 0–29 end just before the serial number, so a file-relevant write leaves it
                ' unchanged.
                myCommand(0) = "0000"
                For i = 0 To 29
                    myCommand(0) += Format$(Data(i), "X2")
                Next
            ElseIf m_WriteMode = eWriteMode.WRITE_SERIALNUMBER Then
                ' Address 001E is byte 30, where the ten serial-number bytes begin.
                myCommand(0) = "001E"
                For i = 30 To 39
                    myCommand(0) += Format$(Data(i), "X2")
                Next
            End If
            Return myCommand
        End Function

#End Region


#Region "Constructor"

        Public Sub New()
            ' Data must exist before the property setters below run.
            ReDim Data(LENGTH - 1)
            ' After left padding this is stored as "00????????".
            SerialNumber = "????????"
            DeviceName = Space(12)

        End Sub
#End Region

    End Class
End Class

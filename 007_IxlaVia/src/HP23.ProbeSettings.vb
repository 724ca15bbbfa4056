Imports System.ComponentModel
Imports System.Drawing
Imports System.Text
Imports System.Xml.Serialization



Partial Public Class HP23

    ''' <summary>
    ''' 80-byte (&amp;H50) probe record. HP23Properties keeps two of them, at &amp;H4 and
    ''' &amp;H54.
    ''' </summary>
    <Serializable()> _
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class ProbeSettings

#Region "Private"

        ''' <summary>
        ''' The 80-byte record, allocated in New; every property works on it in place.
        ''' </summary>
        Private Data() As Byte

        ''' <summary>
        ''' Each alarm has low, high and hysteresis floats, 12 bytes per alarm. ADCUnit takes 4
        ''' bytes (52–55) and Prefix 2 (56–57). Description takes 12 bytes from &amp;H3A
        ''' (58–69), and FixValue2 ends at byte 79.
        ''' </summary>
        Private Enum eAdr
            ''' <summary>
            ''' ProbeType, CalcSelect and SetupTime are single bytes at offsets 0, 1 and 2.
            ''' </summary>
            ProbeType = 0
            CalcSelect = 1
            SetupTime = 2
            ''' <summary>
            ''' Bits used by the properties: 0–2 alarm enables, 3–4 fix value enables, 5
            ''' FixValueIfNoProbe, 6 IsPressure.
            ''' </summary>
            AlarmEnable = 3    'Bit 0: Alarm low, 1: Alarm high, 2:"Alarm Digital"

            ''' <summary>
            ''' Alarm n has Lo, Hi and Hy at 4 + 12*(n − 1), plus 0, 4 and 8. Alarm 2 therefore
            ''' starts at 16 and alarm 3 at 28.
            ''' </summary>
            Alarm1Lo = 4
            Alarm1Hi = 8
            Alarm1Hy = 12

            Alarm2Lo = 16
            Alarm2Hi = 20
            Alarm2Hy = 24

            Alarm3Lo = 28
            Alarm3Hi = 32
            Alarm3Hy = 36

            ''' <summary>
            ''' ULow (40–41) and UHi (42–43) are 16-bit values; the floats resume at RangeLow,
            ''' offset 44.
            ''' </summary>
            ULow = 40
            UHi = 42
            RangeLow = 44
            RangeHigh = 48
            ADCUnit = 52
            Prefix = 56
            Description = &H3AI
            ''' <summary>
            ''' ProbePower reads and writes the whole byte, so every bit of it takes part in the
            ''' value.
            ''' </summary>
            SupplyMode = 70 'Bit 0: Power DVV
            ''' <summary>
            ''' Byte 71 has no property and is written back as read.
            ''' </summary>
            Reserve = 71
            ''' <summary>
            ''' FixValue1 at 72–75 and FixValue2 at 76–79 end the record.
            ''' </summary>
            FixValue1 = 72
            FixValue2 = 76
        End Enum

#End Region

#Region "Public Enums"


        Public Enum eProbeType

            ''' <summary>
            ''' Byte 0 holds 0 or 1, in this order.
            ''' </summary>
            PROBE_DIGITAL
            PROBE_ANALOG
        End Enum

        ''' <summary>
        ''' Stored as the enum value 0–12. HP23Properties.GetCalcString chooses the unit text by
        ''' this value.
        ''' </summary>
        Public Enum eCalculation

            CALC_NONE
            CALC_DEWPOINT_DP
            CALC_FROSTPOINT_FP
            CALC_WETBULB_Tw
            CALC_ENTHALPY_H
            CALC_VAPOR_CONC_Dv
            CALC_SPEC_HUMI_Q
            CALC_MIXING_RATIO_R
            CALC_CONC_AT_SAT_Dvs
            CALC_PARTIAL_PR_E
            CALC_SATURATION_PR_Ew
            CALC_FORMULA_1
            CALC_FORMULA_2

        End Enum

        Public Enum eProbePower

            ''' <summary>
            ''' Byte 70 holds 0 or 1, in this order.
            ''' </summary>
            PowerVDD
            Power5V

        End Enum

#End Region

#Region "Public Properties"

        <Category("Device")> _
        Public Property Type() As eProbeType
            Get
                ' Cast without a range check; a byte above 1 gives a value with no name.
                Return CType(Data(eAdr.ProbeType), eProbeType)
            End Get
            Set(ByVal Value As eProbeType)
                Data(eAdr.ProbeType) = CByte(Value)
            End Set
        End Property

        <Category("Device")> _
        Public Property Calculation() As eCalculation
            Get
                ' A byte above 12 casts through unchanged, and GetCalcString then returns " ".
                Return CType(Data(eAdr.CalcSelect), eCalculation)
            End Get
            Set(ByVal Value As eCalculation)
                Data(eAdr.CalcSelect) = CByte(Value)
            End Set
        End Property
        <Category("Device")> _
        Public Property SetupTime() As Byte
            Get
                Return Data(eAdr.SetupTime)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.SetupTime) = Value
            End Set
        End Property

        ''' <summary>
        ''' Alarm and fix value flags share the AlarmEnable byte. Each setter changes one bit
        ''' and leaves the others as they are.
        ''' </summary>
        <Category("Alarm")> _
        Public Property Alarm1Enable() As Boolean
            Get
                Alarm1Enable = False
                ' Byte And Integer gives an Integer, and If treats any nonzero result as True.
                If Data(eAdr.AlarmEnable) And &H1 Then Alarm1Enable = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) Or &H1I)
                Else
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) And &HFEI)
                End If
            End Set
        End Property


        <Category("Alarm")> _
        Public Property Alarm2Enable() As Boolean
            Get
                Alarm2Enable = False
                If Data(eAdr.AlarmEnable) And &H2 Then Alarm2Enable = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) Or &H2I)
                Else
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) And &HFDI)
                End If
            End Set
        End Property


        <Category("Alarm")> _
        Public Property Alarm3Enable() As Boolean
            Get
                Alarm3Enable = False
                If Data(eAdr.AlarmEnable) And &H4 Then Alarm3Enable = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) Or &H4I)
                Else
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) And &HFBI)
                End If
            End Set
        End Property

        <Category("Device")> _
        Public Property FixValue1Enable() As Boolean
            Get
                FixValue1Enable = False
                If Data(eAdr.AlarmEnable) And &H8 Then FixValue1Enable = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) Or &H8I)
                Else
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) And &HF7I)
                End If
            End Set
        End Property


        <Category("Device")> _
        Public Property FixValue2Enable() As Boolean
            Get
                FixValue2Enable = False
                If Data(eAdr.AlarmEnable) And &H10 Then FixValue2Enable = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) Or &H10I)
                Else
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) And &HEFI)
                End If
            End Set
        End Property

        <Category("Device")> _
        Public Property FixValueIfNoProbe() As Boolean
            Get
                FixValueIfNoProbe = False
                If Data(eAdr.AlarmEnable) And &H20 Then FixValueIfNoProbe = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) Or &H20I)
                Else
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) And &HDFI)
                End If
            End Set

        End Property

        ''' <summary>
        ''' Single-precision floats, 4 bytes in host byte order.
        ''' </summary>
        <Category("Alarm")> _
        Public Property Alarm1Low() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm1Lo)
            End Get
            Set(ByVal Value As Single)
                ' Exactly 4 bytes are written, and the float slots at 4, 8, … 36 do not overlap.
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm1Lo, 4)
            End Set

        End Property

        <Category("Alarm")> _
        Public Property Alarm1Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm1Hi)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm1Hi, 4)
            End Set

        End Property

        <Category("Alarm")> _
        Public Property Alarm1Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm1Hy)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm1Hy, 4)
            End Set

        End Property

        <Category("Alarm")> _
        Public Property Alarm2Low() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm2Lo)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm2Lo, 4)
            End Set

        End Property

        <Category("Alarm")> _
        Public Property Alarm2Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm2Hi)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm2Hi, 4)
            End Set

        End Property

        <Category("Alarm")> _
        Public Property Alarm2Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm2Hy)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm2Hy, 4)
            End Set

        End Property

        <Category("Alarm")> _
        Public Property Alarm3Low() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm3Lo)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm3Lo, 4)
            End Set

        End Property

        <Category("Alarm")> _
         Public Property Alarm3Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm3Hi)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm3Hi, 4)
            End Set

        End Property

        <Category("Alarm")> _
          Public Property Alarm3Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm3Hy)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm3Hy, 4)
            End Set

        End Property

        ''' <summary>
        ''' Signed 16-bit values in host byte order.
        ''' </summary>
        <Category("Analog")> _
        Public Property ULow() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdr.ULow)

            End Get
            Set(ByVal Value As Short)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                ' Only the two bytes at 40–41 change, so UHi is left intact.
                Data(eAdr.ULow) = newData(0)
                Data(eAdr.ULow + 1) = newData(1)

            End Set

        End Property

        <Category("Analog")> _
        Public Property UHigh() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdr.UHi)

            End Get

            Set(ByVal Value As Short)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(eAdr.UHi) = newData(0)
                Data(eAdr.UHi + 1) = newData(1)
            End Set

        End Property

        <Category("Analog")> _
        Public Property RangeLow() As Single
            Get
                ' Float at 44–47; RangeHigh follows at 48–51.
                Return BitConverter.ToSingle(Data, eAdr.RangeLow)

            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.RangeLow, 4)

            End Set
        End Property

        <Category("Analog")> _
        Public Property RangeHigh() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.RangeHigh)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.RangeHigh, 4)
            End Set
        End Property
        ''' <summary>
        ''' 4 ASCII characters at 52, padded with spaces and cut after 4.
        ''' </summary>
        <Category("Analog")> _
        Public Property AnalogUnit() As String
            Get
                ' Trim keeps NUL bytes left from a zeroed record.
                Return (New ASCIIEncoding).GetString(Data, eAdr.ADCUnit, 4).Trim
            End Get
            Set(ByVal Value As String)
                ' A Nothing value throws. Longer text is cut by GetBytes, and non-ASCII characters
                ' become '?'.
                Value = Value.PadRight(4)
                Call (New ASCIIEncoding).GetBytes(Value, 0, 4, Data, eAdr.ADCUnit)
            End Set

        End Property

        <Category("Analog")> _
        Public Property Prefix() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, eAdr.Prefix, 2).Trim
            End Get
            Set(ByVal Value As String)
                ' Two characters at 56–57; longer input is cut.
                Value = Value.PadRight(2)
                Call (New ASCIIEncoding).GetBytes(Value, 0, 2, Data, eAdr.Prefix)
            End Set
        End Property

        ''' <summary>
        ''' Bit 6 of the AlarmEnable byte, shared with the alarm and fix value flags.
        ''' </summary>
        <Category("Alarm")> _
        Public Property IsPressure() As Boolean
            Get
                IsPressure = False
                If Data(eAdr.AlarmEnable) And &H40 Then IsPressure = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) Or &H40I)
                Else
                    Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) And &HBFI)
                End If
            End Set
        End Property

        <Category("Device")> _
        Public Property Description() As String
            Get
                ' 12 characters from &H3A, padded with spaces on write and trimmed on read.
                Return (New ASCIIEncoding).GetString(Data, eAdr.Description, 12).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(12)
                Call (New ASCIIEncoding).GetBytes(Value, 0, 12, Data, eAdr.Description)
            End Set
        End Property

        ''' <summary>
        ''' Byte 70 is cast to eProbePower without a range check.
        ''' </summary>
        <Category("Device")> _
        Public Property ProbePower() As eProbePower
            Get
                ' A byte other than 0 or 1 gives a value with no name.
                Return CType(Data(eAdr.SupplyMode), eProbePower)
            End Get
            Set(ByVal Value As eProbePower)
                Data(eAdr.SupplyMode) = CByte(Value)
            End Set
        End Property

        <Category("Device")> _
        Public Property FixValue1() As Single
            Get
                ' Float at 72–75, encoded the same way as the alarm values.
                Return BitConverter.ToSingle(Data, eAdr.FixValue1)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FixValue1, 4)
            End Set
        End Property

        <Category("Device")> _
         Public Property FixValue2() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.FixValue2)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FixValue2, 4)
            End Set
        End Property
#End Region

#Region "Public Methodes"

        ''' <summary>
        ''' Copies 80 bytes from StartIndex; the source must hold at least StartIndex + 80
        ''' bytes.
        ''' </summary>
        Public Sub SetData(ByRef DeviceData As Byte(), ByVal StartIndex As Integer)
            Dim i As Integer

            ' &H4F = 79, so 80 bytes are copied. HP23Properties passes offsets &H4 and &H54 in its
            ' 384-byte buffer, both well inside it.
            For i = 0 To &H4F    '79
                Data(i) = DeviceData(StartIndex + i)

            Next

        End Sub

        ''' <summary>
        ''' Writes the 80 bytes back at StartIndex. A target shorter than StartIndex + 80 throws
        ''' after the earlier bytes are written.
        ''' </summary>
        Public Sub GetData(ByRef DeviceData As Byte(), ByVal StartIndex As Integer)
            Dim i As Integer

            For i = 0 To &H4F    '79
                DeviceData(StartIndex + i) = Data(i)

            Next

        End Sub
#End Region

        ''' <summary>
        ''' Zeroed 80-byte record until SetData fills it.
        ''' </summary>
        Public Sub New()
            ReDim Data(&H4F)
        End Sub

    End Class
End Class

Imports System.ComponentModel
Imports System.Text
Imports System.Xml.Serialization

Partial Public Class HP23

    ''' <summary>
    ''' Local copy of the 384-byte (&amp;H180) settings block at &amp;H40. Probes, outputs and
    ''' relays are separate objects. SetData copies bytes into them and GetData copies them
    ''' back, so their state overrides Data at those offsets.
    ''' </summary>
    <Serializable(), _
    TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class HP23Properties
        Implements IReadProperty
        Implements IWriteProperty


#Region "private"
        ''' <summary>
        ''' Base address of the block; GetData writes it as "0040" in front of the payload. In slave
        ''' mode chunk i starts at &amp;H40 + 52*i, which runs from &amp;H40 up to &amp;H1AC for i =
        ''' 7.
        ''' </summary>
        Protected Const ADDRESS As Integer = &H40
        ''' <summary>
        ''' 384 bytes. The eAdr offsets are relative to the block start, so Probe1 at offset 4 sits
        ''' at device address &amp;H44.
        ''' </summary>
        Protected Const LENGTH As Integer = &H180
        ''' <summary>
        ''' Backing store for every scalar property in this class. Getters decode it, setters patch
        ''' it in place, and GetData builds the outgoing payload from it after the sub-records have
        ''' written their slices back.
        ''' </summary>
        Protected Data(LENGTH - 1) As Byte
        ''' <summary>
        ''' The array sizes here (two probes, four outputs, four relays) match the index ranges that
        ''' SetData and GetData address directly.
        ''' </summary>
        Private ProbeData(1) As ProbeSettings
        Private AnalogOut(3) As OutSettings
        Private m_Relais(3) As RelaisSettings
        ''' <summary>
        ''' WriteCommand and GetData both branch on this flag, so it must keep one value across the
        ''' pair. Otherwise the count of HWR entries and the count of hex chunks no longer match.
        ''' </summary>
        Private m_SlaveMode As Boolean
        ''' <summary>
        ''' Only stored and returned. SetData and GetData here do not touch it, and the formula
        ''' bytes live in their own block at &amp;H2400.
        ''' </summary>
        Private m_FormulaInterpreter As HP23FormulaInterpreter
        ''' <summary>
        ''' A plain string outside the device bytes; SetData and GetData neither read nor write it.
        ''' </summary>
        Private m_FileVersion As String

#End Region

#Region "Constructor"

        Public Sub New()
            MyBase.New()

            ' The separator is the only byte not left at 0 in a new object.
            DateSeparator = "."c

            ' The records must exist before SetData, which calls into each of them at a fixed
            ' offset without a Nothing check.
            ProbeData(0) = New ProbeSettings
            ProbeData(1) = New ProbeSettings

            AnalogOut(0) = New OutSettings
            AnalogOut(1) = New OutSettings
            AnalogOut(2) = New OutSettings
            AnalogOut(3) = New OutSettings

            m_Relais(0) = New RelaisSettings
            m_Relais(1) = New RelaisSettings
            m_Relais(2) = New RelaisSettings
            m_Relais(3) = New RelaisSettings

        End Sub
#End Region


#Region "Enums"

        ''' <summary>
        ''' Probe1 and Probe2 take 80 bytes each. Out1–Out4 take 6 bytes each from &amp;HDC,
        ''' Relais1–Relais4 take 20 bytes each from &amp;H100 to &amp;H14F, and Password takes 8
        ''' bytes at &amp;HF8–&amp;HFF.
        ''' </summary>
        Public Enum eAdr
            ''' <summary>
            ''' The properties use bits 0, 1, 2, 3, 5 and 6 of Bits1. Bits 4 and 7 have no property
            ''' and keep whatever was read.
            ''' </summary>
            Bits1 = &H0I            'Bit 0: Key enable
            'Bit 1: Menu enable
            'Bit 2: Trend enable
            'Bit 3: Diff Probe enable
            'Bit 5: AWQ enable
            Bits2 = &H1I            'Bit 5: SaveAwMeasurement (minically saves the ADC-Values in Cache)
            'Bit 6: Beep after a AWQ

            AutoPowerOff = &H2I
            ''' <summary>
            ''' Offset 3, between AutoPowerOff and Probe1, has no member and is written back exactly
            ''' as it was read.
            ''' </summary>
            Probe1 = &H4I
            Probe2 = &H54I
            ''' <summary>
            ''' UnitHumiString takes two bytes, &amp;HA4 and &amp;HA5. From UnitHumi on, each entry
            ''' up to TimeFormat at &amp;HAF is a single byte.
            ''' </summary>
            UnitHumiString = &HA4I
            UnitHumi = &HA6I
            UnitTemp = &HA7I
            UnitPressure = &HA8I
            UnitEnthalpie = &HA9I
            UnitConc1 = &HAAI
            UnitConc2 = &HABI
            Language = &HACI
            DateFormat = &HADI
            DateSeparator = &HAEI
            TimeFormat = &HAFI
            ''' <summary>
            ''' 12 bytes, &amp;HB0 to &amp;HBB, ending just before LargeFontView at &amp;HBC.
            ''' </summary>
            Description = &HB0I
            LargeFontView = &HBCI
            LcdProbe = &HBDI
            Intervall = &HBEI
            BattTyp = &HBFI
            BacklightMode = &HC0I
            BacklightTimeout = &HC1I
            LcdView = &HC2I
            LcdAccuracy = &HC3I
            ''' <summary>
            ''' Reserve2 at &amp;HC4, Reserve3 at &amp;HF6 and Reserve4 have no property. Their
            ''' bytes go back in GetData exactly as SetData read them.
            ''' </summary>
            Reserve2 = &HC4I
            LcdKontrast = &HC5I
            AwQuickMode = &HC6I
            DwellTime = &HC7I
            ''' <summary>
            ''' Five 4-byte floats run from &amp;HC8 to &amp;HDB, so Out1 follows directly at
            ''' &amp;HDC.
            ''' </summary>
            DeltaTQuick = &HC8I
            DeltaTAWE = &HCCI
            DeltaHAWE = &HD0I
            DeltaTTrend = &HD4I
            PressureConst = &HD8I
            ''' <summary>
            ''' Outputs are 6 bytes apart: &amp;HDC, &amp;HE2, &amp;HE8 and &amp;HEE. The last one
            ''' ends at &amp;HF3, just before Endstufe.
            ''' </summary>
            Out1 = &HDCI
            Out2 = &HE2I
            Out3 = &HE8I
            Out4 = &HEEI
            Endstufe = &HF4I
            BeepMode = &HF5I
            Reserve3 = &HF6I
            Protection = &HF7I
            Password = &HF8I                'VirtualString
            Relais1 = &H100I
            Relais2 = &H114I
            Relais3 = &H128I
            Relais4 = &H13CI
            ''' <summary>
            ''' Runs 48 bytes, &amp;H150 to &amp;H17F, up to the last byte of the 384-byte block.
            ''' </summary>
            Reserve4 = &H150I
        End Enum

        ''' <summary>
        ''' Stored as the enum value 0–6 at &amp;H2.
        ''' </summary>
        Public Enum ePowerOff
            Off
            Delay1min
            Delay5min
            Delay15min
            Delay30min
            Delay45min
            Delay60min
        End Enum
        ''' <summary>
        ''' The numeric values are what the unit bytes store.
        ''' </summary>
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
        ''' <summary>
        ''' Stored at &amp;HAF by TimeFormat as 0 or 1.
        ''' </summary>
        Public Enum eTimeFormat
            H24 = 0
            H12 = 1
        End Enum
        ''' <summary>
        ''' Stored at &amp;HC2 by LcdView as 0–2.
        ''' </summary>
        Public Enum eView
            View_Normal = 0
            View_Calc = 1
            View_Large = 2
        End Enum
        ''' <summary>
        ''' Stored at &amp;HBE by Intervall as 0–3.
        ''' </summary>
        Public Enum eIntervall
            Interval_1s
            Interval_10s
            Interval_1min
            Interval_10min
        End Enum
        Public Enum eBattType
            Battery
            Accu
        End Enum
        ''' <summary>
        ''' Stored at &amp;HC0 by BacklightMode as 0–2.
        ''' </summary>
        Public Enum eBacklightMode
            AllwaysOff
            AllwaysOn
            AtKeyPress
        End Enum
        Public Enum eAWMode
            AWE
            AWQ
        End Enum
        ''' <summary>
        ''' Stored at &amp;HF5 by BeepMode as 0–4.
        ''' </summary>
        Public Enum eBeepMode
            Disabled
            NoTimeout
            Timeout10s
            Timeout1min
            Timeout10min
        End Enum
        ''' <summary>
        ''' Five stages here; the output calibration in HF8PortAdjust handles only the first
        ''' four.
        ''' </summary>
        Public Enum eEndstufe
            Endstufe0_1V
            Endstufe0_5V
            Endstufe0_10V
            Endstufe0_20mA
            Endstufe4_20mA
        End Enum
        ''' <summary>
        ''' Stored at &amp;HAD by DateFormat as 0–2. A byte above 2 casts to a value with no name.
        ''' </summary>
        Public Enum eDateFormat
            ddmmyyyy
            mmddyyyy
            yyyymmdd
        End Enum
#End Region

#Region "Public Properties"

        ''' <summary>
        ''' XmlIgnore leaves this flag out of saved settings, so a deserialized object starts in
        ''' normal mode.
        ''' </summary>
        <Category("Write-Settings")> _
        <XmlIgnore()> _
        Public Property SlaveMode() As Boolean
            Get
                Return m_SlaveMode
            End Get
            Set(ByVal Value As Boolean)
                m_SlaveMode = Value

            End Set
        End Property
        ''' <summary>
        ''' Bit flags in Bits1. Each setter changes one bit and leaves the others as they are.
        ''' </summary>
        <Category("Device")> _
        Public Property KeyEnable() As Boolean
            Get
                ' Byte And Integer gives an Integer, and If treats any nonzero result as True. The
                ' getters of all the flag properties use this same test.
                KeyEnable = False
                If Data(eAdr.Bits1) And &H1 Then KeyEnable = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    ' Or with the mask sets only this bit, and And with its complement clears only
                    ' this bit. CByte cannot overflow, because the result stays below 256.
                    Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) Or &H1)
                Else
                    Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) And &HFE)
                End If
            End Set
        End Property
        <Category("Device")> _
        Public Property MenuEnable() As Boolean
            Get
                MenuEnable = False
                If Data(eAdr.Bits1) And &H2 Then MenuEnable = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) Or &H2)
                Else
                    Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) And &HFD)
                End If
            End Set
        End Property
        <Category("Display")> _
        Public Property TrendEnable() As Boolean
            Get
                TrendEnable = False
                If Data(eAdr.Bits1) And &H4 Then TrendEnable = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) Or &H4)
                Else
                    Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) And &HFB)
                End If
            End Set
        End Property
        <Category("Display")> _
        Public Property ShowDiffProbe() As Boolean
            Get
                ShowDiffProbe = False
                If Data(eAdr.Bits1) And &H8 Then ShowDiffProbe = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) Or &H8)
                Else
                    Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) And &HF7)
                End If
            End Set
        End Property
        <Category("AW-Quick")> _
        Public Property AWQEnable() As Boolean
            Get
                AWQEnable = False
                If Data(eAdr.Bits1) And &H20 Then AWQEnable = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) Or &H20)
                Else
                    Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) And &HDF)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Bit 6 (&amp;H40) of Bits1; its setter leaves the other bits of the byte as they are.
        ''' </summary>
        <Category("Output")> _
        Public Property LoadCompensation() As Boolean
            Get
                LoadCompensation = False
                If Data(eAdr.Bits1) And &H40 Then LoadCompensation = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) Or &H40)
                Else
                    Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) And &HBF)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Uses mask &amp;H10 of Bits2, and AwBeepEnable uses &amp;H20. No other bit of Bits2 has a
        ''' property, so those bits are written back as read.
        ''' </summary>
        <Category("AW-Quick")> _
        <Description("Neu Ab V2.0a")> _
        Public Property AwSaveResult() As Boolean
            Get
                AwSaveResult = False
                If Data(eAdr.Bits2) And &H10 Then AwSaveResult = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.Bits2) = CByte(Data(eAdr.Bits2) Or &H10)
                Else
                    Data(eAdr.Bits2) = CByte(Data(eAdr.Bits2) And &HEF)
                End If
            End Set
        End Property
        <Category("AW-Quick")> _
        <Description("Neu Ab V2.0a")> _
        Public Property AwBeepEnable() As Boolean
            Get
                AwBeepEnable = False
                If Data(eAdr.Bits2) And &H20 Then AwBeepEnable = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(eAdr.Bits2) = CByte(Data(eAdr.Bits2) Or &H20)
                Else
                    Data(eAdr.Bits2) = CByte(Data(eAdr.Bits2) And &HDF)
                End If
            End Set
        End Property
        <Category("Device")> _
        <Description("Neu Ab V2.1a")> _
        Public Property AutoPowerOff() As ePowerOff
            Get
                ' Cast without a range check: a stored byte above 6 gives an ePowerOff value with
                ' no name instead of an error.
                Return CType(Data(eAdr.AutoPowerOff), ePowerOff)
            End Get
            Set(ByVal Value As ePowerOff)
                Data(eAdr.AutoPowerOff) = CByte(Value)
            End Set
        End Property
        ''' <summary>
        ''' Returns the array itself. Edits to its records are written by the next GetData with no
        ''' copy step, and a SetData in between replaces them.
        ''' </summary>
        <Category("Device")> _
        Public Property Probes() As ProbeSettings()
            Get
                Return ProbeData
            End Get
            Set(ByVal Value As ProbeSettings())
                ProbeData = Value
            End Set
        End Property

        ''' <summary>
        ''' 2 ASCII characters at &amp;HA4, padded with spaces.
        ''' </summary>
        <Category("Language")> _
        Public Property UnitHumiString() As String
            Get
                ' Trim removes spaces but not NUL bytes. A block never filled from the device
                ' therefore reads as two NUL characters, not as an empty string.
                Return (New ASCIIEncoding).GetString(Data, eAdr.UnitHumiString, 2).Trim
            End Get
            Set(ByVal Value As String)
                ' A Nothing value throws here. PadRight does not shorten longer text, but GetBytes
                ' takes only the first two characters.
                Value = Value.PadRight(2)
                Call (New ASCIIEncoding).GetBytes(Value, 0, 2, Data, eAdr.UnitHumiString)
            End Set
        End Property
        <Category("Language")> _
        Public Property UnitHumi() As eUnit
            Get
                ' The byte is the eUnit value itself, for example 1 for UNIT_HUMI. Bytes with no
                ' name cast through unchanged.
                Return CType(Data(eAdr.UnitHumi), eUnit)
            End Get
            Set(ByVal Value As eUnit)
                Data(eAdr.UnitHumi) = CByte(Value)
            End Set
        End Property
        <Category("Language")> _
        Public Property UnitTemp() As eUnit
            Get
                Return CType(Data(eAdr.UnitTemp), eUnit)
            End Get
            Set(ByVal Value As eUnit)
                Data(eAdr.UnitTemp) = CByte(Value)
            End Set
        End Property
        ''' <summary>
        ''' Any unit other than °C or °F shows "?".
        ''' </summary>
        <Category("Language")> _
        Public ReadOnly Property TempUnitString() As String
            Get
                ' Reads UnitTemp, the byte at &HA7, on every call, so the text follows the setter
                ' at once without any cached state.
                If UnitTemp = eUnit.UNIT_C Then
                    Return "°C"
                ElseIf UnitTemp = eUnit.UNIT_F Then
                    Return "°F"
                Else
                    Return "?"
                End If
            End Get
        End Property
        <Category("Language")> _
        Public Property UnitPressure() As eUnit
            Get
                Return CType(Data(eAdr.UnitPressure), eUnit)
            End Get
            Set(ByVal Value As eUnit)
                Data(eAdr.UnitPressure) = CByte(Value)
            End Set
        End Property
        <Category("Language")> _
        Public ReadOnly Property PressureUnitString() As String
            Get
                ' Only the three pressure units map to text; UNIT_NONE or any other byte gives
                ' "?".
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

        ''' <summary>
        ''' Picks the unit text for a calculated value from this block's unit bytes. CALC_NONE
        ''' and the two formula entries give a single space.
        ''' </summary>
        Private Function GetCalcString(ByVal Calculation As ProbeSettings.eCalculation) As String
            ' Dewpoint, frostpoint and wet-bulb all share the temperature text, so they follow
            ' UnitTemp.
            If Calculation = ProbeSettings.eCalculation.CALC_DEWPOINT_DP Or _
                Calculation = ProbeSettings.eCalculation.CALC_FROSTPOINT_FP Or _
                 Calculation = ProbeSettings.eCalculation.CALC_WETBULB_Tw Then
                Return TempUnitString
            ElseIf Calculation = ProbeSettings.eCalculation.CALC_ENTHALPY_H Then
                If UnitEnthalpie = eUnit.UNIT_kJkg Then
                    Return "kJ/kg"
                ElseIf UnitEnthalpie = eUnit.UNIT_BTUlb Then
                    Return "BTU/lb"
                Else
                    Return "?"
                End If
            ElseIf Calculation = ProbeSettings.eCalculation.CALC_PARTIAL_PR_E Or _
                Calculation = ProbeSettings.eCalculation.CALC_SATURATION_PR_Ew Then
                Return PressureUnitString
            ElseIf Calculation = ProbeSettings.eCalculation.CALC_VAPOR_CONC_Dv Or _
                Calculation = ProbeSettings.eCalculation.CALC_CONC_AT_SAT_Dvs Then
                ' Example: CALC_VAPOR_CONC_Dv with the byte at &HAA equal to 10 (UNIT_gm3) gives
                ' "g/m3". The same byte equal to 12 gives "?".
                If UnitConcVolume = eUnit.UNIT_gm3 Then
                    Return "g/m3"
                ElseIf UnitConcVolume = eUnit.UNIT_grft3 Then
                    Return "gr/ft3"
                Else
                    Return "?"
                End If
            ElseIf Calculation = ProbeSettings.eCalculation.CALC_SPEC_HUMI_Q Or _
                 Calculation = ProbeSettings.eCalculation.CALC_MIXING_RATIO_R Then
                ' Specific humidity and mixing ratio use the byte at &HAB: 12 gives "g/kg" and 13
                ' gives "gr/lb".
                If UnitConcWeigth = eUnit.UNIT_gkg Then
                    Return "g/kg"
                ElseIf UnitConcWeigth = eUnit.UNIT_grlb Then
                    Return "gr/lb"
                Else
                    Return "?"
                End If
            Else
                Return " "
            End If

        End Function
        ''' <summary>
        ''' Follows Probes(0); CalcUnitString2 follows Probes(1).
        ''' </summary>
        <Category("Language")> _
        Public ReadOnly Property CalcUnitString1() As String
            Get
                ' Reads through the Probes property, so a replaced array is used. Its first entry
                ' must not be Nothing.
                Return GetCalcString(Probes(0).Calculation)

            End Get
        End Property
        <Category("Language")> _
        Public ReadOnly Property CalcUnitString2() As String
            Get
                Return GetCalcString(Probes(1).Calculation)

            End Get
        End Property
        <Category("Language")> _
        Public Property UnitEnthalpie() As eUnit
            Get
                Return CType(Data(eAdr.UnitEnthalpie), eUnit)
            End Get
            Set(ByVal Value As eUnit)
                Data(eAdr.UnitEnthalpie) = CByte(Value)
            End Set
        End Property
        ''' <summary>
        ''' Stored at eAdr.UnitConc1 (&amp;HAA); UnitConcWeigth below uses UnitConc2 (&amp;HAB).
        ''' </summary>
        <Category("Language")> _
        Public Property UnitConcVolume() As eUnit
            Get
                Return CType(Data(eAdr.UnitConc1), eUnit)
            End Get
            Set(ByVal Value As eUnit)
                Data(eAdr.UnitConc1) = CByte(Value)
            End Set
        End Property
        <Category("Language")> _
        Public Property UnitConcWeigth() As eUnit
            Get
                Return CType(Data(eAdr.UnitConc2), eUnit)
            End Get
            Set(ByVal Value As eUnit)
                Data(eAdr.UnitConc2) = CByte(Value)
            End Set
        End Property
        ''' <summary>
        ''' Raw byte with no enum and no check; the value passes through as stored.
        ''' </summary>
        <Category("Language")> _
        Public Property [Language]() As Byte
            Get
                Return Data(eAdr.Language)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.Language) = Value
            End Set
        End Property
        <Category("Language")> _
        Public Property DateFormat() As eDateFormat
            Get
                Return CType(Data(eAdr.DateFormat), eDateFormat)
            End Get
            Set(ByVal Value As eDateFormat)
                Data(eAdr.DateFormat) = CByte(Value)
            End Set
        End Property
        ''' <summary>
        ''' One byte. Characters whose code is above 255 make CByte throw.
        ''' </summary>
        <Category("Language")> _
        Public Property DateSeparator() As Char
            Get
                ' Chr maps bytes above 127 through the current ANSI code page, so the character
                ' shown for such a byte depends on the system.
                Return Chr(Data(eAdr.DateSeparator))
            End Get
            Set(ByVal Value As Char)
                ' Asc returns the code page value of the character, and CByte stores it in the
                ' single byte at &HAE.
                Data(eAdr.DateSeparator) = CByte(Microsoft.VisualBasic.Asc(Value))
            End Set
        End Property
        <Category("Language")> _
        Public Property TimeFormat() As eTimeFormat
            Get
                Return CType(Data(eAdr.TimeFormat), eTimeFormat)
            End Get
            Set(ByVal Value As eTimeFormat)
                Data(eAdr.TimeFormat) = CByte(Value)
            End Set
        End Property
        ''' <summary>
        ''' 12 ASCII characters at &amp;HB0, padded with spaces.
        ''' </summary>
        <Category("Device")> _
        Public Property Description() As String
            Get
                ' Trim drops the padding spaces but keeps NUL bytes left from a zeroed block.
                Return (New ASCIIEncoding).GetString(Data, eAdr.Description, _
                  12).Trim
            End Get
            Set(ByVal Value As String)
                ' Text longer than 12 characters is cut by GetBytes, and ASCIIEncoding writes '?'
                ' for any character outside ASCII.
                Value = Value.PadRight(12)
                Call (New ASCIIEncoding).GetBytes(Value, 0, 12, Data, eAdr.Description)
            End Set
        End Property
        <Category("Display")> _
        Public Property LargeFontView() As Byte
            Get
                ' Raw byte with no enum or range check, like LcdProbe, LcdAccuracy and
                ' LcdKontrast.
                Return Data(eAdr.LargeFontView)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.LargeFontView) = Value
            End Set
        End Property
        <Category("Device")> _
        Public Property Intervall() As eIntervall
            Get
                Return CType(Data(eAdr.Intervall), eIntervall)
            End Get
            Set(ByVal Value As eIntervall)
                Data(eAdr.Intervall) = CByte(Value)
            End Set
        End Property
        <Category("Device")> _
        Public Property BattType() As eBattType
            Get
                Return CType(Data(eAdr.BattTyp), eBattType)
            End Get
            Set(ByVal Value As eBattType)
                Data(eAdr.BattTyp) = CByte(Value)
            End Set
        End Property
        <Category("Display")> _
        Public Property BacklightMode() As eBacklightMode
            Get
                Return CType(Data(eAdr.BacklightMode), eBacklightMode)
            End Get
            Set(ByVal Value As eBacklightMode)
                Data(eAdr.BacklightMode) = CByte(Value)
            End Set
        End Property
        <Category("Display")> _
        Public Property BacklightTimeout() As Byte
            Get
                Return Data(eAdr.BacklightTimeout)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.BacklightTimeout) = Value
            End Set
        End Property
        <Category("Display")> _
        Public Property LcdView() As eView
            Get
                Return CType(Data(eAdr.LcdView), eView)
            End Get
            Set(ByVal Value As eView)
                Data(eAdr.LcdView) = CByte(Value)
            End Set
        End Property

        <Category("Display")> _
        Public Property LcdAccuracy() As Byte
            Get
                Return Data(eAdr.LcdAccuracy)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.LcdAccuracy) = Value
            End Set
        End Property

        <Category("Display")> _
        Public Property LcdProbe() As Byte
            Get
                Return Data(eAdr.LcdProbe)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.LcdProbe) = Value
            End Set
        End Property
        <Category("Display")> _
        Public Property LcdKontrast() As Byte
            Get
                Return Data(eAdr.LcdKontrast)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.LcdKontrast) = Value
            End Set
        End Property
        <Category("AW-Quick")> _
        Public Property AWMode() As eAWMode
            Get
                Return CType(Data(eAdr.AwQuickMode), eAWMode)
            End Get
            Set(ByVal Value As eAWMode)
                Data(eAdr.AwQuickMode) = CByte(Value)
            End Set
        End Property
        <Category("AW-Quick")> _
        Public Property DwellTime() As Byte
            Get
                Return Data(eAdr.DwellTime)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.DwellTime) = Value
            End Set
        End Property
        ''' <summary>
        ''' Single-precision floats, 4 bytes each in host byte order, at &amp;HC8, &amp;HCC,
        ''' &amp;HD0 and &amp;HD4; PressureConst is at &amp;HD8.
        ''' </summary>
        <Category("AW-Quick")> _
        Public Property DeltaTQuick() As Single
            Get
                ' BitConverter reads the four bytes in host byte order, the same order the setter
                ' writes, so a value set here reads back unchanged.
                Return BitConverter.ToSingle(Data, eAdr.DeltaTQuick)
            End Get
            Set(ByVal Value As Single)
                ' Array.Copy writes exactly four bytes and leaves the neighbouring floats from
                ' &HCC on untouched.
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.DeltaTQuick, 4)

            End Set
        End Property
        <Category("AW-Quick")> _
        Public Property DeltaTAWE() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.DeltaTAWE)

            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.DeltaTAWE, 4)

            End Set
        End Property
        <Category("AW-Quick")> _
        Public Property DeltaHAWE() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.DeltaHAWE)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.DeltaHAWE, 4)
            End Set
        End Property
        <Category("AW-Quick")> _
        Public Property DeltaTTrend() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.DeltaTTrend)

            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.DeltaTTrend, 4)

            End Set
        End Property
        ''' <summary>
        ''' Float at &amp;HD8–&amp;HDB, encoded the same way as the Delta values before it.
        ''' </summary>
        <Category("Device")> _
        Public Property PressureConst() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.PressureConst)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.PressureConst, 4)

            End Set
        End Property
        ''' <summary>
        ''' SetData and GetData index 0–3 of this array, so a replacement must hold four
        ''' entries. Probes needs two and Relais four.
        ''' </summary>
        <Category("Output")> _
        Public Property DAC() As OutSettings()
            Get
                ' Returns the array itself. Its four records are copied into Data at Out1–Out4 on
                ' every GetData.
                Return AnalogOut
            End Get
            Set(ByVal Value As OutSettings())
                AnalogOut = Value
            End Set
        End Property
        <Category("Relais")> _
        Public Property Relais() As RelaisSettings()
            Get
                Return m_Relais
            End Get
            Set(ByVal Value As RelaisSettings())
                m_Relais = Value
            End Set
        End Property
        <Category("Output")> _
        Public Property Endstufe() As eEndstufe
            Get
                ' HF8PortAdjust keeps its own Endstufe of this type, so setting one does not
                ' change the other.
                Return CType(Data(eAdr.Endstufe), eEndstufe)
            End Get
            Set(ByVal Value As eEndstufe)
                Data(eAdr.Endstufe) = CByte(Value)
            End Set
        End Property
        <Category("Device")> _
        Public Property BeepMode() As eBeepMode
            Get
                Return CType(Data(eAdr.BeepMode), eBeepMode)
            End Get
            Set(ByVal Value As eBeepMode)
                Data(eAdr.BeepMode) = CByte(Value)
            End Set
        End Property

        ''' <summary>
        ''' Only a stored 1 reads as True. XmlIgnore keeps Protection and Password out of saved
        ''' files.
        ''' </summary>
        <Category("Status")> _
        <XmlIgnore()> _
        Public Property Protection() As Boolean
            Get
                If Data(eAdr.Protection) = 1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only 0 or 1. Any other byte read from the device shows as
                ' False until this is set.
                If Value Then
                    Data(eAdr.Protection) = 1
                Else
                    Data(eAdr.Protection) = 0
                End If
            End Set
        End Property
        ''' <summary>
        ''' 8 bytes at &amp;HF8. NULs are trimmed first, then spaces if anything is left. The
        ''' setter pads with spaces and cuts after 8 characters.
        ''' </summary>
        <Category("Status")> _
        <XmlIgnore()> _
        Public Property Password() As String
            Get
                Password = (New ASCIIEncoding).GetString(Data, eAdr.Password, _
                   8).Trim(CChar(vbNullChar))
                ' Comparing with "" is True for any non-empty string. A value made only of spaces
                ' trims to "".
                If Password > "" Then Password = Password.Trim
            End Get
            Set(ByVal Value As String)
                ' A Nothing value throws at PadRight, and GetBytes stores only the first 8
                ' characters.
                Value = Value.PadRight(8)
                Call (New ASCIIEncoding).GetBytes(Value, 0, 8, Data, eAdr.Password)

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
        <Category("Version")> _
        Public Property FileVersion As String
            Get
                Return m_FileVersion
            End Get
            Set(ByVal value As String)
                m_FileVersion = value
            End Set
        End Property
        ''' <summary>
        ''' &amp;H40 with length 384 (&amp;H180).
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                ' Built from the constants, giving "HRD 00400180".
                Return "HRD " & Format$(ADDRESS, "X4") & Format$(LENGTH, "X4")
            End Get
        End Property

        ''' <summary>
        ''' Slave mode: 1 + 384/52 becomes 8 as a bound, giving nine entries: eight HWR chunks
        ''' and a TST. The chunks are seven of 52 bytes and one of 20.
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Dim myCommand(1) As String
                If Not SlaveMode Then
                    ' Normal mode: one HWR carrying the whole block, then TST with the "18;"
                    ' parameter from GetData.
                    myCommand(0) = "HWR"
                    myCommand(1) = "TST"
                Else
                    ' 384 / 52 is floating division, about 7.38. ReDim rounds 8.38 to 8, giving
                    ' nine slots. GetData repeats the same literal expression, so both arrays come
                    ' out the same size.
                    ReDim myCommand(1 + 384 / 52)
                    Dim i As Integer
                    ' CInt(7.38) = 7, so HWR fills slots 0–7 and i ends at 8, the TST slot.
                    For i = 0 To CInt(1 + 384 / 52 - 1)
                        myCommand(i) = "HWR"
                    Next
                    myCommand(i) = "TST"
                End If
                Return myCommand
            End Get
        End Property

#End Region

#Region "Public Methodes"
        ''' <summary>
        ''' Expects 768 hex characters, which is the slice ReadAllClass passes. The sub-records
        ''' are filled only after all bytes are parsed.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim i As Integer
            Try
                For i = 0 To LENGTH - 1
                    ' A shorter string updates only the bytes it covers and then leaves the loop.
                    ' The rest of Data keeps its old values, and the sub-records are refilled from
                    ' that mix.
                    If DataString.Length < i * 2 + 2 Then Exit For
                    ' The "&H0" prefix makes Val read the two characters as hex, so "3C" becomes
                    ' 60.
                    Data(i) = CByte(Val("&H0" & DataString.Substring(i * 2, 2)))
                Next

                ' Copied after parsing, so any record state edited through Probes, DAC or Relais
                ' is replaced by the bytes just read.
                ProbeData(0).SetData(Data, eAdr.Probe1)
                ProbeData(1).SetData(Data, eAdr.Probe2)

                AnalogOut(0).SetData(Data, eAdr.Out1)
                AnalogOut(1).SetData(Data, eAdr.Out2)
                AnalogOut(2).SetData(Data, eAdr.Out3)
                AnalogOut(3).SetData(Data, eAdr.Out4)

                m_Relais(0).SetData(Data, eAdr.Relais1)
                m_Relais(1).SetData(Data, eAdr.Relais2)
                m_Relais(2).SetData(Data, eAdr.Relais3)
                m_Relais(3).SetData(Data, eAdr.Relais4)

            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Sub

        ''' <summary>
        ''' The sub-records are copied back into Data first, so edits made through Probes, DAC
        ''' and Relais are written.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData

            Dim i As Integer


            Dim myCommand(1) As String

            Try
                ProbeData(0).GetData(Data, eAdr.Probe1)
                ProbeData(1).GetData(Data, eAdr.Probe2)
                AnalogOut(0).GetData(Data, eAdr.Out1)
                AnalogOut(1).GetData(Data, eAdr.Out2)
                AnalogOut(2).GetData(Data, eAdr.Out3)
                AnalogOut(3).GetData(Data, eAdr.Out4)

                m_Relais(0).GetData(Data, eAdr.Relais1)
                m_Relais(1).GetData(Data, eAdr.Relais2)
                m_Relais(2).GetData(Data, eAdr.Relais3)
                m_Relais(3).GetData(Data, eAdr.Relais4)

                If Not SlaveMode Then
                    ' Normal mode: "0040" followed by 768 hex digits in a single entry.
                    myCommand(0) = Format$(ADDRESS, "X4")
                    For i = 0 To LENGTH - 1
                        myCommand(0) += Format$(Data(i), "X2")
                    Next
                Else
                    ReDim myCommand(1 + 384 / 52)
                    Dim j As Integer
                    For i = 0 To CInt(1 + 384 / 52 - 1)
                        ' Chunk i starts at &H40 + 52*i. Chunk 7 starts at &H1AC and carries bytes
                        ' 364–383, cut there by the length check below.
                        myCommand(i) = Format$(ADDRESS + i * 52, "X4")
                        For j = 0 To 51
                            If 52 * i + j >= LENGTH Then Exit For

                            myCommand(i) += Format$(Data(52 * i + j), "X2")
                        Next
                    Next
                End If

                ' The last entry is the TST parameter "18;" in both modes.
                myCommand(myCommand.Length - 1) = "18;"
                Return myCommand

            Catch ex As Exception
                ' After the report the function runs past its end without a Return and gives
                ' Nothing to the caller.
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Function

#End Region
    End Class

End Class

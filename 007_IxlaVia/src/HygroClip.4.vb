' Describes a HygroClip device in two nested classes. DeviceProperties holds enums for
' configuration codes and for the byte offset of each configuration field. DeviceSensorData maps
' typed properties onto fixed offsets of the byte array Data, which runs from 0 to &H56F. Each
' getter builds a fresh value or array from Data with BitConverter or ByteToSingle, and each
' setter writes the same bytes back, so no property keeps its own copy of sensor data. The address
' and offset constant pairs tie Data to device memory, where Data index k stands for address &H100
' + k. The simulation properties pass a raw reading, two adjustments and a temperature through
' CalcH0 and CalcTK to get a compensated humidity.
Imports System.ComponentModel
Imports System.Xml.Serialization

Partial Public Class HygroClip
    Inherits DeviceBase

#Region " Sensor Properties "
    Partial Public Class DeviceProperties
        Implements IReadProperty
        Implements IWriteProperty

        ''' <summary>
        ''' The explicit values fix the numbers that any conversion to or from an integer produces,
        ''' so renumbering a member changes what an already stored code means.
        ''' </summary>
        Public Enum eRelais
            Unused = 0
            Humi = 1
            Temperature = 2
            Calculation = 3
        End Enum
        ''' <summary>
        ''' Off is 0, so a zeroed byte converts to Off rather than to either alarm direction.
        ''' </summary>
        Public Enum eRelaisAlarm
            Off = 0
            LowAlarm = 1
            HiAlarm = 2
        End Enum
        ''' <summary>
        ''' Members have no explicit values, so they number 0 to 10 in declaration order: CALC_NONE
        ''' is 0, CALC_WETBULB_Tw is 3 and CALC_SATURATION_PR_Ew is 10. Inserting or reordering a
        ''' member shifts every later code.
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
        End Enum
        Public Enum eDisplayMode
            HumiTemp = 0
            HumiCalc = 1
        End Enum
        ''' <summary>
        ''' Uses the same codes 0 to 3 as eRelais, so a value can be cast between the two enums
        ''' without remapping.
        ''' </summary>
        Public Enum eDataSelect
            Unused = 0
            Humi = 1
            Temp = 2
            Calc = 3
        End Enum
        ''' <summary>
        ''' Unused is 0. Codes 1 to 4 are the voltage ranges and 5 and 6 the current ranges, in the
        ''' order listed.
        ''' </summary>
        Public Enum eEndstufe
            Unused = 0
            Endstufe0_1V = 1
            Endstufe0_2V = 2
            Endstufe0_5V = 3
            Endstufe0_10V = 4
            Endstufe0_20mA = 5
            Endstufe4_20mA = 6
        End Enum
        ''' <summary>
        ''' Normal to I2c are numbered 0 to 3, while Unprogrammed stands apart at &amp;HFF, the
        ''' largest value one byte holds, so a check for 0 to 3 alone does not accept it.
        ''' </summary>
        Public Enum eProtocollMode
            Normal = 0
            User = 1
            Modbus = 2
            I2c = 3
            Unprogrammed = &HFF
        End Enum
        Public Enum eTempUnit
            Celsius = 0
            Farenheit = 1
        End Enum
        ''' <summary>
        ''' Backed by Byte so a value fits a single configuration byte. OnAfterKeyPress has no
        ''' explicit value and follows AllwaysOn as 2.
        ''' </summary>
        Public Enum eBacklight As Byte
            AllwaysOff = 0
            AllwaysOn = 1
            OnAfterKeyPress
        End Enum

        ''' <summary>
        ''' Byte offsets, not field indexes. Pairs of single-byte fields share two-byte slots
        ''' (CFG_Bits1 at 0, CFG_Bits2 at 1). Two-byte words run from 24 to 38, four-byte values
        ''' from 44 to 84, words again from 88 to 94, and bytes and byte strings from 96 up to
        ''' Reserve at 154.
        ''' </summary>
        Public Enum eAdr
            CFG_Bits1 = 0   ' Byte
            ''' <summary>
            ''' Defined relative to its partner, so the pair stays adjacent if the partner's offset
            ''' is changed.
            ''' </summary>
            CFG_Bits2 = CFG_Bits1 + 1
            CFG_Relais1 = 2
            CFG_Relais1Alarm = CFG_Relais1 + 1
            CFG_Relais2 = 4
            CFG_Relais2Alarm = CFG_Relais2 + 1
            CFG_AnalogOutMode = 6
            CFG_AnalogOutSelect1 = CFG_AnalogOutMode + 1
            Out2Endstufe = 8
            CFG_AnalogOutSelect2 = Out2Endstufe + 1
            CFG_Calculation = 10
            CFG_UnitTemperature = 11
            Reserve_UnitCalc = 12
            Reserve_DateFormat = Reserve_UnitCalc + 1
            Reserve_Intervall = 14
            Reserve_Baudrate = Reserve_Intervall + 1
            CFG_BacklightTimeout = 16
            CFG_DisplayMode = CFG_BacklightTimeout + 1
            CFG_DisplayAccuracy = 18
            Lcd_Timeout = CFG_DisplayAccuracy + 1               ' Byte
            CFG_DisplayKontrast = 20
            CFG_BacklightMode = CFG_DisplayKontrast + 1
            ''' <summary>
            ''' Resolves to 22. Offset 23 has no name, and the word fields begin at 24.
            ''' </summary>
            ByteReserve = CFG_BacklightMode + 1
            CFG_AnalogOutLow1 = 24
            CFG_AnalogOutHi1 = 26
            CFG_AnalogOutLow2 = 28
            CFG_AnalogOutHi2 = 30
            CFG_ADC1Low = 32
            CFG_ADC1Hi = 34
            CFG_ADC2Low = 36
            CFG_ADC2Hi = 38
            ''' <summary>
            ''' Occupies offsets 40 to 43, before the four-byte values start at 44.
            ''' </summary>
            WordReserve = 40             ' Word
            ''' <summary>
            ''' From here each field takes four bytes: two calculation entries, then three groups of
            ''' low, high and hysteresis values ending with CFG_Alarm3Hy at 84.
            ''' </summary>
            CFG_AdrCalcData1 = 44
            CFG_AdrCalcData2 = 48
            CFG_Alarm1Low = 52
            CFG_Alarm1Hi = 56
            CFG_Alarm1Hy = 60
            CFG_Alarm2Low = 64
            CFG_Alarm2Hi = 68
            CFG_Alarm2Hy = 72
            CFG_Alarm3Low = 76
            CFG_Alarm3Hi = 80
            CFG_Alarm3Hy = 84
            CFG_Hysterese1 = 88
            CFG_Hysterese2 = 90
            CFG_Setpoint1 = 92
            CFG_Setpoint2 = 94
            CFG_HumiConstUnit = 96             ' byte
            ''' <summary>
            ''' The three 10-byte strings start 12 apart, at 98, 110 and 122.
            ''' </summary>
            CFG_Description = 98         ' 10 x Byte
            CFG_Relais1Desc = 110       ' 10 x Byte
            CFG_Relais2Desc = 122       ' 10 x Byte
            CFG_ProtocollMode = 134       ' Byte
            CFG_StartChar = 135         ' Byte
            CFG_StopChar = 136          ' Byte
            CFG_UserData1 = 137         ' Byte
            CFG_UserData2 = 138         ' Byte
            CFG_UserData3 = 139         ' Byte
            PROTECT_ENABLE = 140        ' Byte
            PROTECT_PW = 141      ' 4 x Byte
            CFG_UserDataSeparator = 149 ' Byte
            CFG_QueryString = 150       ' 4 x Byte
            ''' <summary>
            ''' Per the trailing note the block is 256 bytes, so Reserve covers offsets 154 to 255,
            ''' which is 102 bytes.
            ''' </summary>
            Reserve = 154           ' 256 - 154
        End Enum

        ''' <summary>Flag bits of CFG_Bits1.</summary>
        <Flags()> Public Enum eBit1 As Byte
            ''' <summary>
            ''' Each member is one bit, so settings combine with Or and are tested with And:
            ''' EnableMenu Or EnbCalcD1 gives &amp;H5. Bits &amp;H40 and &amp;H80 have no member.
            ''' </summary>
            EnableMenu = &H1
            EnbTrend = &H2
            EnbCalcD1 = &H4
            EnbCalcD2 = &H8
            EnbLimitHumi = &H10
            EnableMonolog = &H20
        End Enum

        ''' <summary>Flag bits of CFG_Bits2.</summary>
        <Flags()> Public Enum eBit2 As Byte
            ''' <summary>
            ''' The alarm enables use bits 0 to 2, and setting all three gives &amp;H7.
            ''' </summary>
            Alarm1Enable = &H1
            Alarm2Enable = &H2
            Alarm3Enable = &H4
        End Enum
    End Class
#End Region

#Region " Sensor Data "

    <Serializable()> _
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    <Description("SensorData")> Partial Public Class DeviceSensorData
        Implements IReadProperty
        Implements IWriteProperty

        ''' <summary>
        ''' Backing field for WriteMode. The property is marked XmlIgnore, so this value is not
        ''' written to XML with the byte-backed properties.
        ''' </summary>
        Private m_WriteMode As eWriteMode
        <XmlIgnore()> <Category(" - WriteMode - ")> Public Property WriteMode() As eWriteMode
            Get
                Return m_WriteMode
            End Get
            Set(ByVal value As eWriteMode)
                m_WriteMode = value
            End Set
        End Property
#Region " Autoperator Daten "

        ''' <summary>
        ''' Setting the count also assigns CalcH0 of the new count to SimulationRohwert on every
        ''' assignment. The getter returns the stored count only.
        ''' </summary>
        <XmlIgnore(), Category("Simulation")> Public Property SimulationCount() As Integer
            Get
                Return m_SimulationCount
            End Get
            Set(ByVal value As Integer)
                m_SimulationCount = value
                SimulationRohwert = CalcH0(m_SimulationCount)
            End Set
        End Property
        ''' <summary>
        ''' Setting the temperature recomputes the compensation and the result from the raw value
        ''' and both adjustments as they are at that moment, so set SimulationCount first if the
        ''' compensation should see the new raw value.
        ''' </summary>
        <XmlIgnore(), Category("Simulation")> Public Property SimulationTemp() As Single
            Get
                Return m_SimulationTemp
            End Get
            Set(ByVal value As Single)
                m_SimulationTemp = value
                ' CalcTK receives the adjusted raw value, not the final result. With raw 40,
                ' factory adjustment 1.5 and user adjustment -0.5, it gets 41 together with the
                ' temperature.
                m_SimulationTempKomp = CalcTK(m_SimulationRohwert + m_SimulationWerkJustierung + m_SimulationJustierung, m_SimulationTemp)
                ' The result adds the compensation to that same sum, so with the numbers above and
                ' a compensation of 0.8 it is 41.8.
                m_SimulationHumiResult = m_SimulationRohwert + m_SimulationWerkJustierung + m_SimulationJustierung + m_SimulationTempKomp
            End Set
        End Property
        Private m_SimulationRohwert As Single
        ''' <summary>
        ''' The factory and user adjustments are added to m_SimulationRohwert both for the CalcTK
        ''' input and for the final result.
        ''' </summary>
        Private m_SimulationWerkJustierung As Single
        Private m_SimulationJustierung As Single
        ''' <summary>
        ''' Written by SimulationTemp's setter together with m_SimulationHumiResult.
        ''' </summary>
        Private m_SimulationTempKomp As Single
        Private m_SimulationHumiResult As Single
#End Region
        ''' <summary>
        ''' Start address and size of the block mirrored by Data. Index k corresponds to address
        ''' &amp;H100 + k, and &amp;H570 bytes end at address &amp;H66F.
        ''' </summary>
        Private Const ADDRESS As Integer = &H100
        Private Const LENGTH As Integer = &H570

        ''' <summary>
        ''' Each ADDRESS constant equals &amp;H100 plus its OFFSET partner: &amp;H100 + &amp;HE =
        ''' &amp;H10E. Part 1 spans Data &amp;HE to &amp;H402, from SensorTyp through AquireCount,
        ''' after the seven control-register words.
        ''' </summary>
        Private Const PART1_ADDRESS As Integer = &H10E
        Private Const PART1_LENGTH As Integer = &H3F5
        Private Const PART1_OFFSET As Integer = &HE

        ''' <summary>
        ''' Part 2 spans Data &amp;H40F to &amp;H56F, the PT100 coefficients and every compensation
        ''' table, and ends exactly at LENGTH: &amp;H40F + &amp;H161 = &amp;H570. Data &amp;H403 to
        ''' &amp;H40E, the three importance values, lie in neither part.
        ''' </summary>
        Private Const PART2_ADDRESS As Integer = &H50F
        Private Const PART2_LENGTH As Integer = &H161
        Private Const PART2_OFFSET As Integer = &H40F

        ''' <summary>
        ''' &amp;H51B is PART2_ADDRESS + &amp;HC, just past the three four-byte PT100 coefficients.
        ''' &amp;H155 = 341 = 31 tables of 11 bytes, TempKompMinus100 through TempKomp200.
        ''' </summary>
        Private Const TK_ONLY_ADDRESS As Integer = &H51B
        Private Const TK_ONLY_LENGTH As Integer = &H155

        ''' <summary>
        ''' Covers Data &amp;H10 to &amp;HDB: VersionDefaultValues, VersionTempKomp and the 101
        ''' DefaultValues words, 1 + 1 + 202 = 204 = &amp;HCC bytes.
        ''' </summary>
        Private Const DEFAULT_ADDRESS As Integer = &H110
        Private Const DEFAULT_LENGTH As Integer = &HCC
        Private Const DEFAULT_OFFSET As Integer = &H10

        ''' <summary>
        ''' Together with the second range below, it covers Data 0 to &amp;H1A5 and &amp;H3FE to
        ''' &amp;H56F. That leaves out &amp;H1A6 to &amp;H3FD, where RawValues, NominalValues and
        ''' TemperatureValues lie.
        ''' </summary>
        Private Const OHNE_ERFASSTE1_ADDRESS As Integer = &H100
        Private Const OHNE_ERFASSTE1_LENGTH As Integer = &H1A6
        Private Const OHNE_ERFASSTE1_OFFSET As Integer = 0

        ''' <summary>
        ''' Starts at TempOffset (&amp;H4FE = &amp;H100 + &amp;H3FE) and, like part 2, ends at Data
        ''' &amp;H56F, since &amp;H3FE + &amp;H172 = &amp;H570.
        ''' </summary>
        Private Const OHNE_ERFASSTE2_ADDRESS As Integer = &H4FE
        Private Const OHNE_ERFASSTE2_LENGTH As Integer = &H172
        Private Const OHNE_ERFASSTE2_OFFSET As Integer = &H3FE


        ''' <summary>
        ''' Seven 16-bit words at Data 0 to &amp;HD, in BitConverter's host byte order. The getter
        ''' returns a new array, so changing its elements does not touch Data until the array is
        ''' assigned back.
        ''' </summary>
        <Category("TrimmData")> Public Property ControlRegister() As UInt16()
            Get
                ' Res(6) allocates seven elements because Visual Basic array bounds are inclusive.
                Dim Res(6) As UInt16
                For loop1 As Integer = 0 To 6
                    Res(loop1) = BitConverter.ToUInt16(Data, 0 + loop1 * 2)
                Next
                Return Res
            End Get
            Set(ByVal value As UInt16())
                ' Reads value(0) to value(6) only. A shorter array raises IndexOutOfRangeException
                ' partway, after the earlier words are already written, and extra elements are
                ' ignored.
                For loop1 As Integer = 0 To 6
                    Dim temp() As Byte = BitConverter.GetBytes(value(loop1))
                    ' temp(0) goes to the lower index, which is where BitConverter.ToUInt16 in the
                    ' getter reads the first byte from.
                    Data(0 + loop1 * 2) = temp(0)
                    Data(1 + loop1 * 2) = temp(1)
                Next
            End Set
        End Property


        ''' <summary>
        ''' First byte of part 1, and the first of the four version bytes at &amp;HE to &amp;H11
        ''' that Version joins.
        ''' </summary>
        <Category("Version")> Public Property SensorTyp() As Byte
            Get
                Return Data(PART1_OFFSET)
            End Get
            Set(ByVal value As Byte)
                Data(PART1_OFFSET) = value
            End Set
        End Property
        <Category("Version")> Public Property VersionTrimmData() As Byte
            Get
                ' Fixed at &HF, between PART1_OFFSET and DEFAULT_OFFSET, so it belongs to part 1
                ' but not to the DEFAULT range.
                Return Data(&HF)    ' +15
            End Get
            Set(ByVal value As Byte)
                Data(&HF) = value   ' +15
            End Set
        End Property
        ''' <summary>
        ''' This byte opens the DEFAULT range, so a transfer of that range carries it with the
        ''' default values.
        ''' </summary>
        <Category("Version")> Public Property VersionDefaultValues() As Byte
            Get
                Return Data(DEFAULT_OFFSET)    ' 16
            End Get
            Set(ByVal value As Byte)
                Data(DEFAULT_OFFSET) = value   ' 16
            End Set
        End Property
        ''' <summary>
        ''' Stored at &amp;H11, inside the DEFAULT range rather than in part 2 with the compensation
        ''' tables.
        ''' </summary>
        <Category("Version")> Public Property VersionTempKomp() As Byte
            Get
                Return Data(&H11)    ' +17
            End Get
            Set(ByVal value As Byte)
                Data(&H11) = value   ' +17
            End Set
        End Property
        ''' <summary>
        ''' Joining Bytes with &amp; turns each into decimal text, so bytes 3, 1, 2 and 5 give
        ''' "3-1-2-5". XmlIgnore keeps this read-only string out of the XML, since the four byte
        ''' properties above hold the same bytes.
        ''' </summary>
        <XmlIgnore(), Category("Version")> Public ReadOnly Property Version() As String
            Get
                Return Data(PART1_OFFSET) & "-" & _
                       Data(&HF) & "-" & _
                       Data(DEFAULT_OFFSET) & "-" & _
                       Data(&H11)
            End Get
        End Property

        ''' <summary>
        ''' 101 signed words from Data &amp;H12 to &amp;HDB. Element i sits at &amp;H12 + 2i, so
        ''' element 100 is at &amp;HDA and &amp;HDB.
        ''' </summary>
        <Category("Humi")> Public Property DefaultValues() As Int16()
            Get
                ' Res(100) gives 101 elements, indexes 0 to 100.
                Dim Res(100) As Int16
                For loop1 As Int32 = 0 To 100
                    Res(loop1) = BitConverter.ToInt16(Data, &H12 + loop1 * 2)
                Next
                Return Res
            End Get
            Set(ByVal value As Int16())
                ' Needs at least 101 elements, and a shorter array fails after writing the earlier
                ' words. The low byte from GetBytes goes to the lower offset.
                For loop1 As Integer = 0 To 100
                    Dim temp() As Byte = BitConverter.GetBytes(value(loop1))
                    Data(&H12 + loop1 * 2) = temp(0)
                    Data(&H13 + loop1 * 2) = temp(1)
                Next
            End Set
        End Property

        ''' <summary>
        ''' Another 101 signed words, from &amp;HDC to &amp;H1A5, directly after DefaultValues and
        ''' ending where the first OHNE_ERFASSTE1 range ends.
        ''' </summary>
        <Category("Humi")> Public Property AdjustValues() As Int16()
            Get
                Dim Res(100) As Int16
                For loop1 As Int32 = 0 To 100
                    Res(loop1) = BitConverter.ToInt16(Data, &HDC + loop1 * 2)
                Next
                Return Res
            End Get
            Set(ByVal value As Int16())
                For loop1 As Integer = 0 To 100
                    Dim temp() As Byte = BitConverter.GetBytes(value(loop1))
                    Data(&HDC + loop1 * 2) = temp(0)
                    Data(&HDD + loop1 * 2) = temp(1)
                Next
            End Set
        End Property

        ''' <summary>
        ''' 100 words, indexes 0 to 99, unlike the 101 of the two humidity tables. RawValues,
        ''' NominalValues and TemperatureValues sit back to back at &amp;H1A6, &amp;H26E and
        ''' &amp;H336, 200 bytes apart.
        ''' </summary>
        <Category("Adjust")> Public Property RawValues() As Int16()
            Get
                Dim Res(99) As Int16
                For loop1 As Int32 = 0 To 99
                    Res(loop1) = BitConverter.ToInt16(Data, &H1A6 + loop1 * 2)
                Next
                Return Res
            End Get
            Set(ByVal value As Int16())
                For loop1 As Integer = 0 To 99
                    Dim temp() As Byte = BitConverter.GetBytes(value(loop1))
                    Data(&H1A6 + loop1 * 2) = temp(0)
                    Data(&H1A7 + loop1 * 2) = temp(1)
                Next
            End Set
        End Property

        ''' <summary>
        ''' Read as unsigned words, while the neighbouring raw and temperature tables are signed, so
        ''' a stored &amp;HFFFF reads here as 65535 where a signed table would give -1.
        ''' </summary>
        <Category("Adjust")> Public Property NominalValues() As UInt16()
            Get
                Dim Res(99) As UInt16
                For loop1 As Int32 = 0 To 99
                    Res(loop1) = BitConverter.ToUInt16(Data, &H26E + loop1 * 2)
                Next
                Return Res
            End Get
            Set(ByVal value As UInt16())
                For loop1 As Integer = 0 To 99
                    Dim temp() As Byte = BitConverter.GetBytes(value(loop1))
                    Data(&H26E + loop1 * 2) = temp(0)
                    Data(&H26F + loop1 * 2) = temp(1)
                Next
            End Set
        End Property

        ''' <summary>
        ''' Ends at &amp;H3FD, the byte just before TempOffset.
        ''' </summary>
        <Category("Adjust")> Public Property TemperatureValues() As Int16()
            Get
                Dim Res(99) As Int16
                For loop1 As Int32 = 0 To 99
                    Res(loop1) = BitConverter.ToInt16(Data, &H336 + loop1 * 2)
                Next
                Return Res
            End Get
            Set(ByVal value As Int16())
                For loop1 As Integer = 0 To 99
                    Dim temp() As Byte = BitConverter.GetBytes(value(loop1))
                    Data(&H336 + loop1 * 2) = temp(0)
                    Data(&H337 + loop1 * 2) = temp(1)
                Next
            End Set
        End Property

        ''' <summary>
        ''' Four-byte Single at &amp;H3FE to &amp;H401, the first bytes of the OHNE_ERFASSTE2 range.
        ''' Array.Copy writes the four GetBytes bytes in the order BitConverter.ToSingle reads them.
        ''' </summary>
        <Category("Temp")> Public Property TempOffset() As Single
            Get
                Return BitConverter.ToSingle(Data, &H3FE)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, &H3FE, 4)
            End Set
        End Property

        ''' <summary>
        ''' Single byte at &amp;H402, the last byte of part 1.
        ''' </summary>
        <Category("Adjust")> Public Property AquireCount() As Byte
            Get
                Return Data(&H402)
            End Get
            Set(ByVal value As Byte)
                Data(&H402) = value
            End Set
        End Property
        ''' <summary>
        ''' The three importance Singles occupy &amp;H403 to &amp;H40E back to back, each four bytes
        ''' after the last, so moving one offset would overlap its neighbour.
        ''' </summary>
        <Category("Humi")> Public Property HumiImportance() As Single
            Get
                Return BitConverter.ToSingle(Data, &H403)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, &H403, 4)
            End Set
        End Property
        <Category("Temp")> Public Property TempImportance() As Single
            Get
                Return BitConverter.ToSingle(Data, &H407)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, &H407, 4)
            End Set
        End Property
        <Category("Temp")> Public Property ChipTempImportance() As Single
            Get
                Return BitConverter.ToSingle(Data, &H40B)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, &H40B, 4)
            End Set
        End Property

        ''' <summary>
        ''' Three Singles at PART2_OFFSET, &amp;H40F to &amp;H41A. The setter copies each one byte
        ''' by byte, with the same result as the Array.Copy used for TempOffset.
        ''' </summary>
        <Category("Temp")> Public Property PT100Koefficients() As Single()    ' 3 x Single
            Get
                Dim Res(2) As Single
                For loop1 As Integer = 0 To 2
                    Res(loop1) = BitConverter.ToSingle(Data, PART2_OFFSET + loop1 * 4)
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 2
                    Dim temp() As Byte = BitConverter.GetBytes(value(loop1))
                    Data(PART2_OFFSET + loop1 * 4) = temp(0)
                    Data(PART2_OFFSET + 1 + loop1 * 4) = temp(1)
                    Data(PART2_OFFSET + 2 + loop1 * 4) = temp(2)
                    Data(PART2_OFFSET + 3 + loop1 * 4) = temp(3)
                Next

            End Set
        End Property

        ''' <summary>
        ''' First of 31 tables named in steps of 10 from Minus100 to 200. Each has 11 one-byte
        ''' entries at PART2_OFFSET + &amp;HC + 11n for table n. Every byte passes through
        ''' ByteToSingle on read and SingleToByte on write, so how a Single round-trips depends on
        ''' those two functions.
        ''' </summary>
        <Category("TempKomp")> Public Property TempKompMinus100() As Single()
            Get
                ' Res(10) yields 11 elements, one per byte of the table.
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &HC + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &HC + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        ''' <summary>
        ''' Starts &amp;HB, that is 11, bytes after the previous table, as every following table
        ''' does, so no two tables share a byte.
        ''' </summary>
        <Category("TempKomp")> Public Property TempKompMinus90() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H17 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H17 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKompMinus80() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H22 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H22 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKompMinus70() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H2D + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H2D + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKompMinus60() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H38 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H38 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKompMinus50() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H43 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H43 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKompMinus40() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H4E + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H4E + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKompMinus30() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H59 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H59 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKompMinus20() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H64 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H64 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKompMinus10() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H6F + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H6F + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        ''' <summary>
        ''' Table n = 10: &amp;HC + 10 × 11 = &amp;H7A, so it begins at Data &amp;H40F + &amp;H7A =
        ''' &amp;H489.
        ''' </summary>
        <Category("TempKomp")> Public Property TempKomp00() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H7A + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                ' Reads value(0) to value(10). Fewer elements raise IndexOutOfRangeException after
                ' the earlier bytes were written, and extra elements are ignored.
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H7A + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp10() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H85 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H85 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp20() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H90 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H90 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp30() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H9B + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H9B + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp40() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &HA6 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &HA6 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp50() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &HB1 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &HB1 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp60() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &HBC + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &HBC + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp70() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &HC7 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &HC7 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp80() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &HD2 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &HD2 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp90() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &HDD + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &HDD + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        ''' <summary>
        ''' Table n = 20: &amp;HC + 220 = &amp;HE8.
        ''' </summary>
        <Category("TempKomp")> Public Property TempKomp100() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &HE8 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &HE8 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp110() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &HF3 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &HF3 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp120() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &HFE + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &HFE + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp130() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H109 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H109 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp140() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H114 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H114 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp150() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H11F + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H11F + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp160() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H12A + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H12A + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp170() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H135 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H135 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp180() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H140 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H140 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        <Category("TempKomp")> Public Property TempKomp190() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H14B + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H14B + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property
        ''' <summary>
        ''' Last table, n = 30: &amp;HC + 330 = &amp;H156. Its last byte is Data &amp;H40F +
        ''' &amp;H156 + 10 = &amp;H56F, the final byte of LENGTH, of part 2 and of OHNE_ERFASSTE2.
        ''' </summary>
        <Category("TempKomp")> Public Property TempKomp200() As Single()
            Get
                Dim Res(10) As Single
                For loop1 As Integer = 0 To 10
                    Res(loop1) = ByteToSingle(Data(PART2_OFFSET + &H156 + loop1))
                Next
                Return Res
            End Get
            Set(ByVal value As Single())
                ' Writes only its own 11 bytes, so the tables before it read back unchanged.
                For loop1 As Integer = 0 To 10
                    Data(PART2_OFFSET + &H156 + loop1) = SingleToByte(value(loop1))
                Next
            End Set
        End Property

    End Class
#End Region

End Class

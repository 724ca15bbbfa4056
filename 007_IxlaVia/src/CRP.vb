Imports System.Net
Imports System.Drawing
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text


''' <summary>
''' Each nested class mirrors one block of device memory as a private byte buffer. Properties
''' read and write fixed offsets, ReadCommand requests the block, SetData fills it, and GetData
''' emits it as 32-byte write lines. The blocks do not overlap: MFG 0-255, DAC adjust 256-393,
''' FDA 512-767, internal data 768-1023, parameters 1024-2047, language texts from 2048.
''' </summary>
Public Class CRP
    Inherits DeviceBase

#Region "Classen"

    ''' <summary>
    ''' Gerätedaten des CRP
    ''' </summary>
    Public Class DeviceProperties
        Implements IReadProperty, IWriteProperty


#Region "Enums"

        ''' <summary>
        ''' These are byte offsets within the 1024-byte block, not device addresses. Each gap
        ''' fixes a field width: D_LockPw to D_FDADate is 8 bytes and D_FDA_ID is read as 4.
        ''' </summary>
        Private Enum eAdrDevice As Integer
            ''' <summary>
            ''' Offsets 0 and 1 are single flag bytes; D_Bits1 carries the Device1Bits masks, and
            ''' offset 0 is device address 1024.
            ''' </summary>
            D_Bits1 = &H0
            D_Bits2 = &H1
            ''' <summary>
            ''' MeasureIntervall keeps a UInt16 in offsets 2 and 3, device addresses 1026 and 1027,
            ''' so the log interval can start at 4.
            ''' </summary>
            D_Interval = &H2
            D_LogInterval = &H4
            D_DiffPrFilter = &H6
            ''' <summary>
            ''' Protection writes 1 or 0 into this byte at device address 1032.
            ''' </summary>
            D_LockState = &H8
            ''' <summary>
            ''' Password occupies the eight bytes &amp;HA to &amp;H11, device addresses 1034 to
            ''' 1041, ending just before D_FDADate.
            ''' </summary>
            D_LockPw = &HA
            ''' <summary>
            ''' FDADate keeps a 4-byte step count in &amp;H12 to &amp;H15, device addresses 1042 to
            ''' 1045.
            ''' </summary>
            D_FDADate = &H12
            ''' <summary>
            ''' FDA_ID reads &amp;H16 to &amp;H19 as a signed Int32, device address 1046 onward.
            ''' </summary>
            D_FDA_ID = &H16
            D_Reserve1 = &H1E
        End Enum

        ''' <summary>
        ''' Masks tested against the D_Bits1 byte at offset 0. TrendEnable is bit 0 and
        ''' LoggingEnable bit 1, so a stored 3 has both set and a stored 2 only logging.
        ''' </summary>
        Private Enum Device1Bits As Integer
            TrendEnable = &H1
            LoggingEnable = &H2
        End Enum

        ''' <summary>
        ''' UnitHumi stores this code as one byte at U_Humi, device address 1280.
        ''' </summary>
        Public Enum eHumiUnit As Integer
            'Actually only one unit-RF(%),but in future version maybe eg. g/m3.
            Unit_RH = 0
        End Enum

        ''' <summary>
        ''' Unit codes are the raw bytes the device stores, so the numbers must not be
        ''' reordered.
        ''' </summary>
        Public Enum eTempUnit As Integer
            ''' <summary>
            ''' UnitTemp writes the code into the low byte of U_Temp at &amp;H102, device address
            ''' 1282; a stored 1 reads as Unit_F.
            ''' </summary>
            Unit_C = 0
            Unit_F = 1
        End Enum

        ''' <summary>
        ''' UnitAmbiPressure stores the code at &amp;H104, device address 1284; a stored 2 reads as
        ''' Unit_PSI.
        ''' </summary>
        Public Enum eAmbiPressUnit As Integer
            Unit_HPA = 0
            Unit_InHG = 1
            Unit_PSI = 2
        End Enum

        ''' <summary>
        ''' UnitEnthalpy stores the code at &amp;H106, device address 1286.
        ''' </summary>
        Public Enum eEnthalpyUnit As Integer
            Unit_KJKG = 0
            Unit_BTU_LB = 1
        End Enum

        ''' <summary>
        ''' UnitConcentration1 stores the code at &amp;H108, device address 1288.
        ''' </summary>
        Public Enum eConcVolUnit As Integer
            Unit_G_M3 = 0
            Unit_GR_FT3 = 1
        End Enum

        ''' <summary>
        ''' UnitConcentration2 stores the code at &amp;H10A, device address 1290.
        ''' </summary>
        Public Enum eConcWeightUnit As Integer
            Unit_G_KG = 0
            Unit_GR_LL = 1
        End Enum

        ''' <summary>
        ''' UnitDiffPressure stores one of the eight codes 0 to 7 at &amp;H10C; a stored 3 reads as
        ''' Unit_mBar and 7 as Unit_gcm2.
        ''' </summary>
        Public Enum eDiffPressUnit As Integer
            Unit_Pa = 0
            Unit_inH2O = 1
            Unit_PSI = 2
            Unit_mBar = 3
            Unit_mmHG = 4
            Unit_mmH2O = 5
            Unit_Torr = 6
            Unit_gcm2 = 7
        End Enum

        ''' <summary>
        ''' Enumerated units use 2-byte slots with only the low byte written. The text units
        ''' follow: 2 bytes for humidity and 4 for each analog input.
        ''' </summary>
        Private Enum eAdrUnit As Integer
            ''' <summary>
            ''' Each enumerated unit is one byte at the start of a 2-byte slot, so U_Humi at
            ''' &amp;H100 leaves &amp;H101 unwritten and U_Temp starts at &amp;H102.
            ''' </summary>
            U_Humi = &H100
            U_Temp = &H102
            U_AmbiPress = &H104
            U_Enthalpy = &H106
            U_ConcVol = &H108
            U_ConcWeight = &H10A
            U_DiffPress = &H10C

            ''' <summary>
            ''' The humidity unit text occupies &amp;H10E and &amp;H10F, device addresses 1294 and
            ''' 1295, and ends where U_AIn1 begins.
            ''' </summary>
            U_HumiStr = &H10E
            ''' <summary>
            ''' Each analog unit text is 4 bytes: U_AIn1 covers &amp;H110 to &amp;H113 and U_AIn2
            ''' covers &amp;H114 to &amp;H117.
            ''' </summary>
            U_AIn1 = &H110
            U_AIn2 = &H114
            U_Reserve1 = &H118
        End Enum

        ''' <summary>
        ''' Written as one byte into an output's O_Range slot.
        ''' </summary>
        Public Enum eEndstufe As Integer
            ''' <summary>
            ''' Endstufe0_1V is code 0, so an output range byte that was never loaded or set reads
            ''' as this range.
            ''' </summary>
            Endstufe0_1V = 0
            Endstufe0_5V = 1
            Endstufe0_10V = 2
            Endstufe0_20mA = 3
            Endstufe4_20mA = 4
        End Enum

        ''' <summary>Function for OutPin 1 to 4</summary>
        Public Enum eDataSelect As Integer
            ''' <summary>
            ''' These codes are stored as one byte in each output's O_Select slot.
            ''' </summary>
            Unused = 0
            ''' <summary>
            ''' Codes 1 to 8 pick the signal an output follows. A zero byte, as in a buffer that was
            ''' never loaded, reads as Unused.
            ''' </summary>
            DiffPressure = 1
            Humi = 2
            Temp = 3
            Calc = 4
            AnalogInput1 = 5
            AnalogInput2 = 6
            DigitalInput1 = 7
            DigitalInput2 = 8

        End Enum

        ''' <summary>
        ''' Each analog output has an 8-byte block from O_DAC1 on, with eAdrOut2 giving the
        ''' offsets within it. The load resistors sit separately in 2-byte words from &amp;H1A0.
        ''' </summary>
        Private Enum eAdrOut As Integer
            ''' <summary>
            ''' O_DAC1 is buffer offset &amp;H180 (384), device address 1408. The four 8-byte blocks
            ''' follow each other, so O_DAC4 ends at &amp;H19F, just before the load resistor words.
            ''' </summary>
            O_DAC1 = &H180
            O_DAC2 = &H188
            O_DAC3 = &H190
            O_DAC4 = &H198
            ''' <summary>
            ''' Each load resistor is one UInt16, so the four words fill &amp;H1A0 to &amp;H1A7,
            ''' device addresses 1440 to 1447.
            ''' </summary>
            O_DAC1_LoadRes = &H1A0
            O_DAC2_LoadRes = &H1A2
            O_DAC3_LoadRes = &H1A4
            O_DAC4_LoadRes = &H1A6
        End Enum

        ''' <summary>
        ''' Added to an O_DACn base, so Out2Range is &amp;H188 + 2 = &amp;H18A.
        ''' </summary>
        Private Enum eAdrOut2 As Integer
            ''' <summary>
            ''' Select and Range use only the first byte of their 2-byte slots, while ScaleLo and
            ''' ScaleHi are full Int16 words, so one output block is exactly 8 bytes.
            ''' </summary>
            O_Select = 0
            O_Range = 2
            O_ScaleLo = 4
            O_ScaleHi = 6
        End Enum

        ''' <summary>
        ''' Bit masks inside the F_EnableBits1 byte.
        ''' </summary>
        Private Enum FixValue1Bits As Integer
            ''' <summary>
            ''' The masks take the eight bits of F_EnableBits1 in order, from EnableDP at bit 0 to
            ''' EnableCalc at bit 7, so enabling every fixed value gives &amp;HFF.
            ''' </summary>
            EnableDP = &H1
            EnableHumi = &H2
            EnableTemp = &H4
            EnableAIn1 = &H8
            EnableAIn2 = &H10
            EnableDIn1 = &H20
            EnableDIn2 = &H40
            EnableCalc = &H80
        End Enum

        ''' <summary>
        ''' Analog fixed values are 4-byte Singles and the digital ones single bytes.
        ''' </summary>
        Private Enum eAdrFix As Integer
            ''' <summary>
            ''' The enable byte sits at device address 1024 + &amp;H140 = 1344.
            ''' </summary>
            F_EnableBits1 = &H140
            F_EnableBits2 = &H141
            ''' <summary>
            ''' Analog fixed values are 4 bytes apart: &amp;H142, &amp;H146, &amp;H14A, &amp;H14E
            ''' and &amp;H152, device addresses 1346 to 1365.
            ''' </summary>
            F_DiffPress = &H142
            F_Humi = &H146
            F_Temp = &H14A
            F_AIn1 = &H14E
            F_AIn2 = &H152
            ''' <summary>
            ''' FixValueDigitalIn1 and FixValueDigitalIn2 write 1 or 0 into single bytes at
            ''' &amp;H156 and &amp;H158, device addresses 1366 and 1368.
            ''' </summary>
            F_DIn1 = &H156
            F_DIn2 = &H158
            ''' <summary>
            ''' FixValueCalc reads its Single from &amp;H15A to &amp;H15D, device address 1370
            ''' onward.
            ''' </summary>
            F_Calc = &H15A
            F_Reserve1 = &H15A
        End Enum

        ''' <summary>
        ''' BL100 to BL20 are codes 0 to 8. The code is stored, not the percentage in the name.
        ''' </summary>
        Public Enum eDisplayDim As Integer
            ''' <summary>
            ''' A zero byte reads as BL100, and the constructor also sets BL100 explicitly, so a new
            ''' object holds code 0 here.
            ''' </summary>
            BL100 = 0
            BL90 = 1
            BL80 = 2
            BL70 = 3
            BL60 = 4
            BL50 = 5
            BL40 = 6
            BL30 = 7
            BL20 = 8
        End Enum

        ''' <summary>
        ''' Rows 1 to 3 choose among three measurands with codes 0 to 2; a zero byte selects
        ''' DiffPressure.
        ''' </summary>
        Public Enum eDisplaySel123 As Integer
            DiffPressure = 0
            Humi = 1
            Temp = 2
        End Enum

        ''' <summary>
        ''' Row 4 uses 0 for None, so a zero byte leaves the row empty; a stored 1 shows Calc.
        ''' </summary>
        Public Enum eDisplaySel4 As Integer
            None = 0
            Calc = 1
            AnalogIn1 = 2
            AnalogIn2 = 3
        End Enum

        ''' <summary>
        ''' Both sub-rows, D_Row51 and D_Row52, take their codes from this one enumeration.
        ''' </summary>
        Public Enum eDisplaySel5 As Integer
            None = 0
            DigitalIn1 = 1
            DigitalIn2 = 2
            AmbientPressure = 3
        End Enum

        ''' <summary>
        ''' Blink is bit 0 of the display flag byte D_Bits1 at &amp;H1C0, device address 1472.
        ''' </summary>
        Private Enum Disp1Bits As Integer
            Blink = &H1
        End Enum

        ''' <summary>
        ''' Row selections use 2-byte slots with only the low byte written. The colours are
        ''' 2-byte 5-6-5 words.
        ''' </summary>
        Private Enum eAdrDisp As Integer
            ''' <summary>
            ''' &amp;H1C0 is device address 1472; the flag bytes come first, then six row selections
            ''' at 2-byte steps from &amp;H1C2 to &amp;H1CD.
            ''' </summary>
            D_Bits1 = &H1C0
            D_Bits2 = &H1C1
            D_Row1 = &H1C2
            D_Row2 = &H1C4
            D_Row3 = &H1C6
            D_Row4 = &H1C8
            D_Row51 = &H1CA
            D_Row52 = &H1CC
            ''' <summary>
            ''' The pixel and alarm colours are 2-byte words at &amp;H1D2 and &amp;H1D4, device
            ''' addresses 1490 and 1492.
            ''' </summary>
            D_PixCol = &H1D2
            D_PixColAlarm = &H1D4
            ''' <summary>
            ''' The background colour word is at &amp;H1DA, device address 1498, and the brightness
            ''' code follows at &amp;H1DC.
            ''' </summary>
            D_BackColor = &H1DA
            D_Dimm = &H1DC
            D_Reserve1 = &H1DE
        End Enum

        ''' <summary>
        ''' Stored as one byte at C_CalcType. The numbers are device codes, so reordering
        ''' changes what is stored.
        ''' </summary>
        Public Enum eCalculation As Integer
            ''' <summary>Dewpoint DP</summary>
            CALC_DEWPOINT_DP = 0
            ''' <summary>Frostpoint FP</summary>
            CALC_FROSTPOINT_FP = 1
            ''' <summary>Wetbulb Tw</summary>
            CALC_WETBULB_Tw = 2
            ''' <summary>Enthalpy H</summary>
            CALC_ENTHALPY_H = 3
            ''' <summary>Vapor concentration Dv</summary>
            CALC_VAPOR_CONC_Dv = 4
            ''' <summary>Specific humidity</summary>
            CALC_SPEC_HUMI_Q = 5
            ''' <summary>Mixing Ratio r</summary>
            CALC_MIXING_RATIO_R = 6
            ''' <summary>Concentration at saturation Dvs</summary>
            CALC_CONC_AT_SAT_Dvs = 7
            ''' <summary>Partial pressure e</summary>
            CALC_PARTIAL_PR_E = 8
            ''' <summary>Saturation pressure Ew</summary>
            CALC_SATURATION_PR_Ew = 9
        End Enum

        ''' <summary>
        ''' C_CalcType is device address 1024 + 512 = 1536 and holds one eCalculation code in its
        ''' first byte.
        ''' </summary>
        Private Enum eAdrCalculation As Integer
            C_CalcType = &H200
            C_Reserve1 = &H202
        End Enum

        ''' <summary>
        ''' Voltage is 0, so an input type byte that was never loaded reads as a voltage input.
        ''' </summary>
        Public Enum eAnalogIn As Integer
            Voltage = 0
            Current = 1
        End Enum

        ''' <summary>
        ''' Both auto-unit flags live in A_Bits1 at &amp;H2C0: input 1 in bit 0 and input 2 in bit
        ''' 1, so a stored 2 means only input 2 is automatic.
        ''' </summary>
        Private Enum Analog1Bits As Integer
            Input1AutoUnit = &H1
            Input2AutoUnit = &H2
        End Enum
        ''' <summary>
        ''' &amp;H2C0 is device address 1728. After the two type slots, each input has four Int16
        ''' words (range low, range high, scale low, scale high), 8 bytes per input, from &amp;H2C6
        ''' and &amp;H2CE.
        ''' </summary>
        Private Enum eAdrAnalogIn As Integer
            A_Bits1 = &H2C0
            A_Bits2 = &H2C1
            A_AIn1Select = &H2C2
            A_AIn2Select = &H2C4
            A_AIn1RangeLo = &H2C6
            A_AIn1RangeHigh = &H2C8
            A_AIn1ScaleLo = &H2CA
            A_AIn1ScaleHi = &H2CC
            A_AIn2RangeLo = &H2CE
            A_AIn2RangeHigh = &H2D0
            A_AIn2ScaleLo = &H2D2
            A_AIn2ScaleHi = &H2D4
            A_Reserver1 = &H2D6
        End Enum

        ''' <summary>
        ''' One enable bit per channel in the alarm A_Bits1 byte, from DiffPressureEnable at bit 0
        ''' to DigitalIn2Enable at bit 7; enabling all eight gives &amp;HFF.
        ''' </summary>
        Private Enum Alarm1Bits As Integer
            DiffPressureEnable = &H1
            HumiEnable = &H2
            TempEnable = &H4
            CalcEnable = &H8
            AnalogIn1Enable = &H10
            AnalogIn2Enable = &H20
            DigitalIn1Enable = &H40
            DigitalIn2Enable = &H80
        End Enum
        ''' <summary>
        ''' Each analog channel has three 4-byte Singles for low, high and hysteresis, 12 bytes
        ''' per channel. Digital alarms are one byte each.
        ''' </summary>
        Private Enum eAdrAlarm As Integer
            ''' <summary>
            ''' The alarm flag byte &amp;H220 is device address 1568.
            ''' </summary>
            A_Bits1 = &H220
            A_Bits2 = &H221
            ''' <summary>
            ''' The differential-pressure triple is at &amp;H222, &amp;H226 and &amp;H22A. Each
            ''' later channel starts 12 bytes on, so the humidity triple begins at &amp;H22E and the
            ''' AIn2 triple at &amp;H25E.
            ''' </summary>
            A_DiffPressLow = &H222
            A_DiffPressHi = &H226
            A_DiffPressHy = &H22A
            A_HumiLow = &H22E
            A_HumiHi = &H232
            A_HumiHy = &H236
            A_TempLow = &H23A
            A_TempHi = &H23E
            A_TempHy = &H242
            A_CalcLow = &H246
            A_CalcHi = &H24A
            A_CalcHy = &H24E
            A_AIn1Low = &H252
            A_AIn1Hi = &H256
            A_AIn1Hy = &H25A
            A_AIn2Low = &H25E
            A_AIn2Hi = &H262
            A_AIn2Hy = &H266
            ''' <summary>
            ''' The digital alarm flags are single bytes at &amp;H26A and &amp;H26C, device
            ''' addresses 1642 and 1644.
            ''' </summary>
            A_DIn1 = &H26A
            A_DIn2 = &H26C
            A_Reserve1 = &H26E
        End Enum

        ''' <summary>
        ''' Stored as one byte at the start of each relay block.
        ''' </summary>
        Public Enum eRelaisSource As Integer
            ''' <summary>
            ''' Each channel has a low code then a high code, so the k-th channel in this order has
            ''' low 2k - 1 and high 2k; the temperature channel is third, which gives 5 and 6.
            ''' </summary>
            Unused = 0
            AlarmDiffPressLow = 1
            AlarmDiffPressHigh = 2
            AlarmHumiLow = 3
            AlarmHumiHigh = 4
            AlarmTempLow = 5
            AlarmTempHigh = 6
            AlarmCalcLow = 7
            AlarmCalcHigh = 8
            AlarmAIn1Low = 9
            AlarmAIn1High = 10
            AlarmAIn2Low = 11
            AlarmAIn2High = 12
            AlarmDIn1Low = 13
            AlarmDIn1High = 14
            AlarmDIn2Low = 15
            AlarmDIn2High = 16

        End Enum

        ''' <summary>
        ''' Both off conditions share the R2_OffFlags byte: EndOfAlarm is bit 0 and AfterMaxTime bit
        ''' 1, so a stored 3 has both active.
        ''' </summary>
        Private Enum RelaisBits As Integer
            EndOfAlarm = &H1
            AfterMaxTime = &H2
        End Enum
        ''' <summary>
        ''' Each relay has an 8-byte block, and eAdrRelais2 selects within it. The Relais2
        ''' on-delay is &amp;H288 + 4 = &amp;H28C.
        ''' </summary>
        Private Enum eAdrRelais As Integer
            ''' <summary>
            ''' &amp;H280 is device address 1664. Relay k starts at &amp;H280 + 8 * (k - 1), so
            ''' relay 4 starts at &amp;H298 and relay 6 at &amp;H2A8.
            ''' </summary>
            R_Relais1 = &H280
            R_Relais2 = &H288
            R_Relais3 = &H290
            R_Relais4 = &H298
            R_Relais5 = &H2A0
            R_Relais6 = &H2A8
            R_Reserve1 = &H2AA
        End Enum

        ''' <summary>
        ''' Offsets added to an R_RelaisN base.
        ''' </summary>
        Private Enum eAdrRelais2 As Integer
            ''' <summary>
            ''' Offset 0 holds the eRelaisSource code, offset 2 the off flags, and offsets 4 and 6
            ''' the two UInt16 times.
            ''' </summary>
            R2_Cfg = &H0
            R2_OffFlags = &H2
            R2_OnDelay = &H4
            R2_AlarmTimeout = &H6
        End Enum

        ''' <summary>
        ''' ModbusMode stores this code in one byte at R_ModBusMode; a zero byte reads as WordSwap.
        ''' </summary>
        Public Enum eModbusMode As Integer
            WordSwap = 0
            ByteSwap = 1
            ByteWordSwap = 2
            NoChange = 3
        End Enum

        ''' <summary>
        ''' EnableRS485 is bit 0, value 1.
        ''' </summary>
        Private Enum RS1Bits As Integer
            EnableRS485 = 1
        End Enum
        ''' <summary>
        ''' R_Addr is a UInt16 at device address 1024 + &amp;H3A0 = 1952, and the Modbus mode byte
        ''' follows at 1954.
        ''' </summary>
        Private Enum eAdrRS485 As Integer
            R_Addr = &H3A0
            R_ModBusMode = &H3A2
            R_Reserve1 = &H3A4
        End Enum

        ''' <summary>
        ''' Both switch flags live in S_Bits1 at &amp;H3B0, device address 1968: cleaning in bit 0
        ''' and delay in bit 1.
        ''' </summary>
        Private Enum Switchtes1Bits As Integer
            EnableCleaning = &H1
            EnableDelay = &H2
        End Enum
        ''' <summary>
        ''' S_Lock at &amp;H3B6 is one byte. S_LockPw covers the eight bytes &amp;H3B8 to &amp;H3BF,
        ''' the same width that SwitchLockPassword writes.
        ''' </summary>
        Private Enum eAdrSwitches As Integer
            S_Bits1 = &H3B0
            S_Bits2 = &H3B1
            S_Lock = &H3B6
            S_LockPw = &H3B8
            S_Reserve1 = &H3C0
        End Enum


        ''' <summary>
        ''' Both valve flags share V_Bits1 at &amp;H3E0, device address 2016: zero adjust in bit 0
        ''' and calibration in bit 1.
        ''' </summary>
        Private Enum Valves1Bits As Integer
            EnableZeroAdjust = &H1
            EnableCalibration = &H2
        End Enum

        ''' <summary>
        ''' V_ZAdjRep holds a UInt32 across &amp;H3E2 to &amp;H3E5, device addresses 2018 to 2021.
        ''' </summary>
        Private Enum eAdrValves As Integer
            V_Bits1 = &H3E0
            V_Bits2 = &H3E1
            V_ZAdjRep = &H3E2
            V_Reserve1 = &H3E8
        End Enum

        ''' <summary>
        ''' Twelve-byte text slots, each starting 12 bytes after the previous one.
        ''' </summary>
        Private Enum eAdrDescriptions As Integer
            ''' <summary>
            ''' &amp;H40 is device address 1088. The fourteen slots from D_Device to D_AmbiPressure
            ''' cover 14 * 12 = 168 bytes and end at &amp;HE7.
            ''' </summary>
            D_Device = &H40
            D_DiffPress = &H4C
            D_Rel1 = &H58
            D_Rel2 = &H64
            D_Rel3 = &H70
            D_Rel4 = &H7C
            D_Rel5 = &H88
            D_Rel6 = &H94
            D_Probe = &HA0
            D_AIn1 = &HAC
            D_AIn2 = &HB8
            D_DIn1 = &HC4
            D_DIn2 = &HD0
            D_AmbiPressure = &HDC
            D_Reserve1 = &HE8
        End Enum

        ''' <summary>
        ''' The low and high texts for each digital input are 20 bytes each.
        ''' </summary>
        Private Enum eAdrDigitalIn As Integer
            ''' <summary>
            ''' D_DIn1DescriptLo at &amp;H2E2 (device address 1762) plus 20 gives &amp;H2F6, the
            ''' high text. The four texts together fill &amp;H2E2 to &amp;H331.
            ''' </summary>
            D_Bits1 = &H2E0
            D_Bits2 = &H2E1
            D_DIn1DescriptLo = &H2E2
            D_DIn1DescriptHi = &H2F6
            D_DIn2DescriptLo = &H30A
            D_DIn2DescriptHi = &H31E
            D_Reserve1 = &H332
        End Enum

        ''' <summary>
        ''' DHCPEnable is bit 0 of the Ethernet flag byte at &amp;H340, device address 1856.
        ''' </summary>
        Private Enum Ethernet1Bits As Integer
            DHCPEnable = &H1
        End Enum

        ''' <summary>
        ''' The 17-byte MAC text comes first, then IP, subnet and gateway as 16-byte ASCII
        ''' texts.
        ''' </summary>
        Private Enum eAdrEthernet As Integer
            D_Bits1 = &H340
            D_Bits2 = &H341
            ''' <summary>
            ''' The MAC text runs from &amp;H342 for 17 bytes to &amp;H353, so the IP text starts at
            ''' &amp;H354, one byte later.
            ''' </summary>
            D_MAC = &H342
            ''' <summary>
            ''' The IP, subnet and gateway texts sit 16 bytes apart at &amp;H354, &amp;H364 and
            ''' &amp;H374, device addresses 1876, 1892 and 1908.
            ''' </summary>
            D_IP = &H354
            D_SUB = &H364
            D_GATE = &H374
            D_Reserve1 = &H384
        End Enum

#End Region

#Region "Fields"
        ''' <summary>
        ''' This is both the device start address and the buffer size, since Data is New
        ''' Byte(Address - 1), 1024 bytes; changing one changes the other. Offsets in the eAdr
        ''' enums are relative to it, so U_DiffPress &amp;H10C is device address 1292.
        ''' </summary>
        Private Const Address As Integer = 1024
#End Region

#Region "Variable"
        ''' <summary>
        ''' Every property reads straight from this buffer and nothing is cached elsewhere, so
        ''' one SetData call changes all property values at once.
        ''' </summary>
        Private Data As Byte() = New Byte(Address - 1) {}

        ''' <summary>
        ''' Masks for a 16-bit RGB 5-6-5 colour word: red in bits 15-11, green in 10-5, blue in
        ''' 4-0.
        ''' </summary>
        Private Shared ReadOnly redMask As UShort = &HF800US
        ''' <summary>
        ''' The green mask &amp;H7E0 keeps bits 10 to 5, six bits, which gives green one more level
        ''' of precision than red or blue.
        ''' </summary>
        Private Shared ReadOnly greenMask As UShort = &H7E0US
        ''' <summary>
        ''' The blue mask &amp;H1F keeps bits 4 to 0.
        ''' </summary>
        Private Shared ReadOnly blueMask As UShort = &H1FUS
#End Region


#Region "Properties/ProductData"
        ''' <summary>
        ''' Reads and writes bit 0 of the device flag byte at offset 0, device address 1024.
        ''' </summary>
        <Category("Device")> _
        Public Property TrendEnable() As Boolean
            Get
                ' And with the mask leaves either 0 or the mask value, so other bits in the byte
                ' do not change the result.
                Return (Data(eAdrDevice.D_Bits1) And Device1Bits.TrendEnable) > 0
            End Get
            Set(ByVal value As Boolean)
                ' Flag setters change only their own bit in the shared byte. Byte Or Integer
                ' yields Integer, and the narrowing back to Byte relies on Option Strict Off;
                ' Not flag sets all high bits, and the And result still fits a byte.
                If value Then
                    ' For a stored 2 (logging only), setting TrendEnable gives 2 Or 1 = 3.
                    Data(eAdrDevice.D_Bits1) = Data(eAdrDevice.D_Bits1) Or Device1Bits.TrendEnable
                Else
                    ' Clearing from a stored 3 gives 3 And Not 1 = 2, so LoggingEnable stays set.
                    Data(eAdrDevice.D_Bits1) = Data(eAdrDevice.D_Bits1) And (Not Device1Bits.TrendEnable)
                End If
            End Set
        End Property

        <Category("Device")> _
        Public Property LoggingEnable() As Boolean
            Get
                ' Bit 1 of the same byte: a stored 3 or 2 returns True, a stored 1 returns False.
                Return (Data(eAdrDevice.D_Bits1) And Device1Bits.LoggingEnable) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Setting LoggingEnable on a stored 1 gives 1 Or 2 = 3, leaving TrendEnable
                    ' set.
                    Data(eAdrDevice.D_Bits1) = Data(eAdrDevice.D_Bits1) Or Device1Bits.LoggingEnable
                Else
                    Data(eAdrDevice.D_Bits1) = Data(eAdrDevice.D_Bits1) And (Not Device1Bits.LoggingEnable)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Device addresses 1026 and 1027 hold this UInt16; the largest value is 65535.
        ''' </summary>
        <Category("Device")> _
        Public Property MeasureIntervall() As UShort
            Get
                ' BitConverter uses host byte order, little-endian on the machines .NET
                ' Framework runs on, so multi-byte fields are stored low byte first. 300 is
                ' written as &H2C, &H01.
                Return BitConverter.ToUInt16(Data, eAdrDevice.D_Interval)
            End Get
            Set(ByVal value As UShort)
                ' GetBytes of a UShort always returns two bytes, so the copy stops at offset 3 and
                ' never reaches D_LogInterval.
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrDevice.D_Interval, 2)
            End Set
        End Property

        <Category("Device")> _
        Public Property LogIntervall() As UShort
            Get
                ' Two bytes at offsets 4 and 5, device addresses 1028 and 1029.
                Return BitConverter.ToUInt16(Data, eAdrDevice.D_LogInterval)
            End Get
            Set(ByVal value As UShort)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrDevice.D_LogInterval, 2)
            End Set
        End Property

        ''' <summary>
        ''' A UInt16 at offsets 6 and 7, device addresses 1030 and 1031.
        ''' </summary>
        <Category("Device")> _
        Public Property DPressureFilter() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdrDevice.D_DiffPrFilter)
            End Get
            Set(ByVal value As UShort)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrDevice.D_DiffPrFilter, 2)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this field, Password, FDA_ID and FDADate out of XML-serialized
        ''' settings.
        ''' </summary>
        <Category("Device"), XmlIgnore()> _
        Public Property Protection() As Boolean
            Get
                ' Any non-zero byte counts as set; the setter only ever writes 1 or 0.
                Return Data(eAdrDevice.D_LockState) > 0
            End Get
            Set(ByVal value As Boolean)
                ' IIf returns Object, and the assignment converts it to Byte at run time, giving 1
                ' or 0.
                Data(eAdrDevice.D_LockState) = IIf(value, 1, 0)
            End Set
        End Property

        <Category("Device"), XmlIgnore()> _
        Public Property Password() As String
            Get
                ' Text fields are read as UTF-8 from a fixed width. Trailing nulls are trimmed
                ' first, then whitespace, so both null-padded and space-padded fields come
                ' back as the bare text.
                Return Encoding.UTF8.GetString(Data, eAdrDevice.D_LockPw, 8).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                ' PadRight never shortens, so longer text is cut by the 8-character count in
                ' GetBytes, and Nothing throws. A character that needs more than one UTF-8
                ' byte pushes the extra bytes into the next field, here FDADate at &H12.
                value = value.PadRight(8)
                ' For "abc" the padded text "abc     " writes 97, 98 and 99, then five 32s, into
                ' &HA to &H11.
                Encoding.UTF8.GetBytes(value, 0, 8, Data, eAdrDevice.D_LockPw)
            End Set
        End Property

        ''' <summary>FDA-ID</summary>
        ''' <value>Integer</value>
        ''' <returns>Integer</returns>
        <Category("Device"), XmlIgnore()> _
        Public Property FDA_ID() As Integer
            Get
                ' The four bytes &H16 to &H19 are read as a signed Int32, low byte first, so &HFF,
                ' &HFF, &HFF, &HFF reads as -1.
                Return BitConverter.ToInt32(Data, eAdrDevice.D_FDA_ID)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrDevice.D_FDA_ID, 4)
            End Set
        End Property

        <Category("Device"), XmlIgnore()> _
        Public Property FDADate() As Date
            Get
                ' Stored as a count of 5-second steps after a fixed tick-count epoch. The
                ' all-ones value is read as 0, so an unset field returns the epoch itself.
                Dim sekunden As UInt32 = BitConverter.ToUInt32(Data, eAdrDevice.D_FDADate)
                If sekunden = &HFFFFFFFFUI Then sekunden = 0
                ' A stored 720 is 3600 seconds, one hour after the epoch.
                Return (New Date(630822816000000000)).AddSeconds(CLng(sekunden) * 5)
            End Get
            Set(ByVal value As Date)
                ' Whole seconds are divided by 5 and rounded to the nearest step, so 7 seconds
                ' stores 1 and 8 seconds stores 2. A date before the epoch, or more than 2^32
                ' steps after it, throws OverflowException.
                Array.Copy(BitConverter.GetBytes(Convert.ToUInt32(DateAndTime.DateDiff(DateInterval.Second, New Date(630822816000000000), value) / 5)), 0, Data, eAdrDevice.D_FDADate, 4)
            End Set
        End Property

#End Region

#Region "Properties/Description"

        ''' <summary>
        ''' The getter decodes the 12 bytes at &amp;H40 and strips padding, so a slot of 12 spaces
        ''' or 12 nulls reads as an empty string.
        ''' </summary>
        <Category("Description")> _
        Public Property Description() As String
            Get
                ' Trim with the null array strips nulls from both ends, not only the tail, before
                ' the plain Trim removes whitespace.
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Device, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                ' Description slots sit 12 bytes apart from &H40 to &HE8. Only the whole characters
                ' whose UTF-8 bytes fit in 12 are kept, and the rest is padded with spaces.
                SetText(Data, value, eAdrDescriptions.D_Device, 12)
            End Set
        End Property

        ''' <summary>
        ''' Slot at &amp;H4C, device address 1100.
        ''' </summary>
        <Category("Description")> _
        Public Property DescriptionPressure() As String
            Get
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_DiffPress, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_DiffPress, 12)
            End Set
        End Property

        ''' <summary>
        ''' Slot at &amp;H58, device address 1112.
        ''' </summary>
        <Category("Description")> _
        Public Property DescriptionRelay1() As String
            Get
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Rel1, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_Rel1, 12)
            End Set
        End Property

        ''' <summary>
        ''' Slot at &amp;H64, device address 1124.
        ''' </summary>
        <Category("Description")> _
        Public Property DescriptionRelay2() As String
            Get
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Rel2, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_Rel2, 12)
            End Set
        End Property

        ''' <summary>
        ''' Slot at &amp;H70, device address 1136.
        ''' </summary>
        <Category("Description")> _
        Public Property DescriptionRelay3() As String
            Get
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Rel3, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_Rel3, 12)
            End Set
        End Property

        ''' <summary>
        ''' Slot at &amp;H7C, device address 1148.
        ''' </summary>
        <Category("Description")> _
        Public Property DescriptionRelay4() As String
            Get
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Rel4, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_Rel4, 12)
            End Set
        End Property

        ''' <summary>
        ''' Slot at &amp;H88, device address 1160.
        ''' </summary>
        <Category("Description")> _
        Public Property DescriptionRelay5() As String
            Get
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Rel5, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_Rel5, 12)
            End Set
        End Property

        ''' <summary>
        ''' Slot at &amp;H94, device address 1172.
        ''' </summary>
        <Category("Description")> _
        Public Property DescriptionRelay6() As String
            Get
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Rel6, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_Rel6, 12)
            End Set
        End Property

        ''' <summary>
        ''' Slot at &amp;HA0, device address 1184.
        ''' </summary>
        <Category("Description")> _
        Public Property DescriptionHC2() As String
            Get
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Probe, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_Probe, 12)
            End Set
        End Property

        ''' <summary>
        ''' Slot at &amp;HAC, device address 1196.
        ''' </summary>
        <Category("Description")> _
        Public Property DescriptionAnalogIn1() As String
            Get
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_AIn1, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_AIn1, 12)
            End Set
        End Property

        ''' <summary>
        ''' Slot at &amp;HB8, device address 1208.
        ''' </summary>
        <Category("Description")> _
        Public Property DescriptionAnalogIn2() As String
            Get
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_AIn2, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_AIn2, 12)
            End Set
        End Property

        ''' <summary>
        ''' Slot at &amp;HC4, device address 1220.
        ''' </summary>
        <Category("Description")> _
        Public Property DescriptionDigitalIn1() As String
            Get
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_DIn1, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_DIn1, 12)
            End Set
        End Property

        ''' <summary>
        ''' Slot at &amp;HD0, device address 1232.
        ''' </summary>
        <Category("Description")> _
        Public Property DescriptionDigitalIn2() As String
            Get
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_DIn2, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_DIn2, 12)
            End Set
        End Property

        ''' <summary>
        ''' Slot at &amp;HDC, device address 1244, the last of the fourteen description slots.
        ''' </summary>
        <Category("Description")> _
        Public Property DescriptionAmbientPressure() As String
            Get
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_AmbiPressure, 12).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_AmbiPressure, 12)
            End Set
        End Property

#End Region


#Region "Properties/Unit"

        <Category("Unit")> _
        Public Property UnitHumi() As eHumiUnit
            Get
                ' Enumerations are stored as one byte. A device value outside the enumeration
                ' comes back as that number unchanged, and a value above 255 throws on
                ' assignment.
                Return Data(eAdrUnit.U_Humi)
            End Get
            Set(ByVal value As eHumiUnit)
                ' Only the low byte of the 2-byte unit slot is written, so &H101 keeps whatever
                ' SetData loaded; the same holds for every unit slot below.
                Data(eAdrUnit.U_Humi) = value
            End Set
        End Property

        <Category("Unit")> _
        Public Property UnitTemp() As eTempUnit
            Get
                ' One byte at &H102: a stored 0 reads as Unit_C and 1 as Unit_F.
                Return Data(eAdrUnit.U_Temp)
            End Get
            Set(ByVal value As eTempUnit)
                Data(eAdrUnit.U_Temp) = value
            End Set
        End Property

        <Category("Unit")> _
        Public Property UnitAmbiPressure() As eAmbiPressUnit
            Get
                ' One byte at &H104, device address 1284.
                Return Data(eAdrUnit.U_AmbiPress)
            End Get
            Set(ByVal value As eAmbiPressUnit)
                Data(eAdrUnit.U_AmbiPress) = value
            End Set
        End Property

        <Category("Unit")> _
        Public Property UnitEnthalpy() As eEnthalpyUnit
            Get
                ' One byte at &H106; a stored 1 reads as Unit_BTU_LB.
                Return Data(eAdrUnit.U_Enthalpy)
            End Get
            Set(ByVal value As eEnthalpyUnit)
                Data(eAdrUnit.U_Enthalpy) = value
            End Set
        End Property

        <Category("Unit")> _
        Public Property UnitConcentration1() As eConcVolUnit
            Get
                ' One byte at &H108; a stored 1 reads as Unit_GR_FT3.
                Return Data(eAdrUnit.U_ConcVol)
            End Get
            Set(ByVal value As eConcVolUnit)
                Data(eAdrUnit.U_ConcVol) = value
            End Set
        End Property

        <Category("Unit")> _
        Public Property UnitConcentration2() As eConcWeightUnit
            Get
                ' One byte at &H10A; a stored 1 reads as Unit_GR_LL.
                Return Data(eAdrUnit.U_ConcWeight)
            End Get
            Set(ByVal value As eConcWeightUnit)
                Data(eAdrUnit.U_ConcWeight) = value
            End Set
        End Property

        <Category("Unit")> _
        Public Property UnitDiffPressure() As eDiffPressUnit
            Get
                ' One byte at &H10C; a stored 5 reads as Unit_mmH2O.
                Return Data(eAdrUnit.U_DiffPress)
            End Get
            Set(ByVal value As eDiffPressUnit)
                Data(eAdrUnit.U_DiffPress) = value
            End Set
        End Property


        <Category("Unit")> _
        Public Property UnitHumiString() As String
            Get
                ' The two bytes at &H10E and &H10F are decoded and stripped of nulls and spaces.
                Return Encoding.UTF8.GetString(Data, eAdrUnit.U_HumiStr, 2).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                ' Only two bytes wide, so a single character that needs two UTF-8 bytes fills
                ' the whole slot.
                value = value.PadRight(2)
                ' Setting "%" pads it to "% " and writes 37 then 32.
                Encoding.UTF8.GetBytes(value, 0, 2, Data, eAdrUnit.U_HumiStr)
            End Set
        End Property

        <Category("Unit")> _
        Public Property UnitAnalogIn1() As String
            Get
                ' The unit texts for the two analog inputs are 4 bytes each and sit 4 bytes
                ' apart.
                Return Encoding.UTF8.GetString(Data, eAdrUnit.U_AIn1, 4).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(4)
                ' For "mA" the padded "mA  " writes 109, 65, 32 and 32 into &H110 to &H113.
                Encoding.UTF8.GetBytes(value, 0, 4, Data, eAdrUnit.U_AIn1)
            End Set
        End Property

        <Category("Unit")> _
        Public Property UnitAnalogIn2() As String
            Get
                ' The four bytes &H114 to &H117, device addresses 1300 to 1303.
                Return Encoding.UTF8.GetString(Data, eAdrUnit.U_AIn2, 4).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(4)
                ' Text longer than four characters keeps only the first four, as GetBytes is given
                ' a count of 4.
                Encoding.UTF8.GetBytes(value, 0, 4, Data, eAdrUnit.U_AIn2)
            End Set
        End Property

#End Region


#Region "Properties/Fix-Wert "
        <Category("FixValue")> _
        Public Property FixValueDPEnable() As Boolean
            Get
                ' Bit 0 of F_EnableBits1 at &H140, device address 1344.
                Return (Data(eAdrFix.F_EnableBits1) And FixValue1Bits.EnableDP) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    ' Comparing with True gives the same test as value alone; only bit 0 changes.
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or FixValue1Bits.EnableDP
                Else
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And (Not FixValue1Bits.EnableDP)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueHumiEnable() As Boolean
            Get
                ' Bit 1 (&H2) of the same enable byte.
                Return (Data(eAdrFix.F_EnableBits1) And FixValue1Bits.EnableHumi) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or FixValue1Bits.EnableHumi
                Else
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And (Not FixValue1Bits.EnableHumi)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueTempEnable() As Boolean
            Get
                ' Bit 2 (&H4); a stored 7 has differential pressure, humidity and temperature
                ' enabled.
                Return (Data(eAdrFix.F_EnableBits1) And FixValue1Bits.EnableTemp) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or FixValue1Bits.EnableTemp
                Else
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And (Not FixValue1Bits.EnableTemp)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueAnalogIn1Enable() As Boolean
            Get
                ' Bit 3 (&H8).
                Return (Data(eAdrFix.F_EnableBits1) And FixValue1Bits.EnableAIn1) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or FixValue1Bits.EnableAIn1
                Else
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And (Not FixValue1Bits.EnableAIn1)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueAnalogIn2Enable() As Boolean
            Get
                ' Bit 4 (&H10).
                Return (Data(eAdrFix.F_EnableBits1) And FixValue1Bits.EnableAIn2) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or FixValue1Bits.EnableAIn2
                Else
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And (Not FixValue1Bits.EnableAIn2)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueDigitalIn1Enable() As Boolean
            Get
                ' Bit 5 (&H20).
                Return (Data(eAdrFix.F_EnableBits1) And FixValue1Bits.EnableDIn1) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or FixValue1Bits.EnableDIn1
                Else
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And (Not FixValue1Bits.EnableDIn1)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueDigitalIn2Enable() As Boolean
            Get
                ' Bit 6 (&H40).
                Return (Data(eAdrFix.F_EnableBits1) And FixValue1Bits.EnableDIn2) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or FixValue1Bits.EnableDIn2
                Else
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And (Not FixValue1Bits.EnableDIn2)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueCalcEnable() As Boolean
            Get
                ' Bit 7 (&H80), the top bit of the enable byte.
                Return (Data(eAdrFix.F_EnableBits1) And FixValue1Bits.EnableCalc) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or FixValue1Bits.EnableCalc
                Else
                    ' Clearing bit 7 from &HFF leaves &H7F, so every other fixed value stays
                    ' enabled.
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And (Not FixValue1Bits.EnableCalc)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueDP() As Single
            Get
                ' Singles are the four raw IEEE bytes, low byte first.
                Return BitConverter.ToSingle(Data, eAdrFix.F_DiffPress)
            End Get
            Set(ByVal value As Single)
                ' GetBytes of a Single always returns four bytes, filling &H142 to &H145 exactly.
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrFix.F_DiffPress, 4)
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueHumi() As Single
            Get
                ' Four bytes at &H146, device address 1350.
                Return BitConverter.ToSingle(Data, eAdrFix.F_Humi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrFix.F_Humi, 4)
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueTemp() As Single
            Get
                ' Four bytes at &H14A, device address 1354.
                Return BitConverter.ToSingle(Data, eAdrFix.F_Temp)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrFix.F_Temp, 4)
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueAnalogIn1() As Single
            Get
                ' Four bytes at &H14E, device address 1358.
                Return BitConverter.ToSingle(Data, eAdrFix.F_AIn1)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrFix.F_AIn1, 4)
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueAnalogIn2() As Single
            Get
                ' Four bytes at &H152, device address 1362.
                Return BitConverter.ToSingle(Data, eAdrFix.F_AIn2)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrFix.F_AIn2, 4)
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueDigitalIn1() As Boolean
            Get
                ' Any non-zero byte at &H156 reads as True; the setter writes only 1 or 0.
                Return Data(eAdrFix.F_DIn1) > 0
            End Get
            Set(ByVal value As Boolean)
                Data(eAdrFix.F_DIn1) = IIf(value, 1, 0)
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueDigitalIn2() As Boolean
            Get
                ' One byte at &H158, device address 1368.
                Return Data(eAdrFix.F_DIn2) > 0
            End Get
            Set(ByVal value As Boolean)
                Data(eAdrFix.F_DIn2) = IIf(value, 1, 0)
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueCalc() As Single
            Get
                ' Four bytes at &H15A to &H15D, device address 1370 onward.
                Return BitConverter.ToSingle(Data, eAdrFix.F_Calc)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrFix.F_Calc, 4)
            End Set
        End Property


#End Region


#Region "Properties/Output"
        <Category("Output")> _
        Public Property Out1Select() As eDataSelect
            Get
                ' The select code is the first byte of output 1's block (O_Select offset 0),
                ' device address 1408.
                Return Data(eAdrOut.O_DAC1)
            End Get
            Set(ByVal value As eDataSelect)
                ' Only the low byte of the 2-byte select slot is written; &H181 is left as loaded.
                Data(eAdrOut.O_DAC1) = value
            End Set
        End Property

        <Category("Output")> _
        Public Property Out1Range() As eEndstufe
            Get
                ' &H180 + 2 = &H182, device address 1410, holds the eEndstufe code.
                Return Data(eAdrOut.O_DAC1 + eAdrOut2.O_Range)
            End Get
            Set(ByVal value As eEndstufe)
                Data(eAdrOut.O_DAC1 + eAdrOut2.O_Range) = value
            End Set
        End Property

        ''' <summary>
        ''' Scale ends are signed 16-bit values.
        ''' </summary>
        <Category("Output")> _
        Public Property Out1Low() As Short
            Get
                ' &H180 + 4 = &H184, device address 1412. The word is signed, so bytes &HFF, &HFF
                ' read as -1.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC1 + eAdrOut2.O_ScaleLo)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrOut.O_DAC1 + eAdrOut2.O_ScaleLo, 2)
            End Set
        End Property

        <Category("Output")> _
        Public Property Out1Hi() As Short
            Get
                ' &H180 + 6 = &H186, device address 1414, the last word of output 1's block.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC1 + eAdrOut2.O_ScaleHi)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrOut.O_DAC1 + eAdrOut2.O_ScaleHi, 2)
            End Set
        End Property

        <Category("Output")> _
        Public Property Out1LoadResistor() As UInt16
            Get
                ' The load resistor sits outside the 8-byte block, at &H1A0 and &H1A1.
                Return BitConverter.ToUInt16(Data, eAdrOut.O_DAC1_LoadRes)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrOut.O_DAC1_LoadRes, 2)
            End Set
        End Property


        <Category("Output")> _
        Public Property Out2Select() As eDataSelect
            Get
                ' Output 2's block starts at &H188, device address 1416.
                Return Data(eAdrOut.O_DAC2)
            End Get
            Set(ByVal value As eDataSelect)
                Data(eAdrOut.O_DAC2) = value
            End Set
        End Property

        <Category("Output")> _
        Public Property Out2Range() As eEndstufe
            Get
                Return Data(eAdrOut.O_DAC2 + eAdrOut2.O_Range)
            End Get
            Set(ByVal value As eEndstufe)
                Data(eAdrOut.O_DAC2 + eAdrOut2.O_Range) = value
            End Set
        End Property

        <Category("Output")> _
        Public Property Out2Low() As Short
            Get
                ' &H188 + 4 = &H18C, device address 1420.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC2 + eAdrOut2.O_ScaleLo)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrOut.O_DAC2 + eAdrOut2.O_ScaleLo, 2)
            End Set
        End Property

        <Category("Output")> _
        Public Property Out2Hi() As Short
            Get
                ' &H188 + 6 = &H18E, device address 1422.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC2 + eAdrOut2.O_ScaleHi)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrOut.O_DAC2 + eAdrOut2.O_ScaleHi, 2)
            End Set
        End Property

        <Category("Output")> _
        Public Property Out2LoadResistor() As UInt16
            Get
                ' &H1A2, device address 1442.
                Return BitConverter.ToUInt16(Data, eAdrOut.O_DAC2_LoadRes)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrOut.O_DAC2_LoadRes, 2)
            End Set
        End Property

        <Category("Output")> _
        Public Property Out3Select() As eDataSelect
            Get
                ' Output 3's block starts at &H190, device address 1424.
                Return Data(eAdrOut.O_DAC3)
            End Get
            Set(ByVal value As eDataSelect)
                Data(eAdrOut.O_DAC3) = value
            End Set
        End Property

        <Category("Output")> _
        Public Property Out3Range() As eEndstufe
            Get
                ' &H190 + 2 = &H192, device address 1426.
                Return Data(eAdrOut.O_DAC3 + eAdrOut2.O_Range)
            End Get
            Set(ByVal value As eEndstufe)
                Data(eAdrOut.O_DAC3 + eAdrOut2.O_Range) = value
            End Set
        End Property

        <Category("Output")> _
        Public Property Out3Low() As Short
            Get
                ' &H190 + 4 = &H194, device address 1428.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC3 + eAdrOut2.O_ScaleLo)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrOut.O_DAC3 + eAdrOut2.O_ScaleLo, 2)
            End Set
        End Property

        <Category("Output")> _
        Public Property Out3Hi() As Short
            Get
                ' &H190 + 6 = &H196, device address 1430.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC3 + eAdrOut2.O_ScaleHi)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrOut.O_DAC3 + eAdrOut2.O_ScaleHi, 2)
            End Set
        End Property

        <Category("Output")> _
        Public Property Out3LoadResistor() As UInt16
            Get
                ' &H1A4, device address 1444.
                Return BitConverter.ToUInt16(Data, eAdrOut.O_DAC3_LoadRes)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrOut.O_DAC3_LoadRes, 2)
            End Set
        End Property

        <Category("Output")> _
        Public Property Out4Select() As eDataSelect
            Get
                ' Output 4's block starts at &H198, device address 1432.
                Return Data(eAdrOut.O_DAC4)
            End Get
            Set(ByVal value As eDataSelect)
                Data(eAdrOut.O_DAC4) = value
            End Set
        End Property

        <Category("Output")> _
        Public Property Out4Range() As eEndstufe
            Get
                ' &H198 + 2 = &H19A, device address 1434.
                Return Data(eAdrOut.O_DAC4 + eAdrOut2.O_Range)
            End Get
            Set(ByVal value As eEndstufe)
                Data(eAdrOut.O_DAC4 + eAdrOut2.O_Range) = value
            End Set
        End Property

        <Category("Output")> _
        Public Property Out4Low() As Short
            Get
                ' &H198 + 4 = &H19C, device address 1436.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC4 + eAdrOut2.O_ScaleLo)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrOut.O_DAC4 + eAdrOut2.O_ScaleLo, 2)
            End Set
        End Property

        <Category("Output")> _
        Public Property Out4Hi() As Short
            Get
                ' &H198 + 6 = &H19E, device address 1438, the last byte pair before the load
                ' resistors.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC4 + eAdrOut2.O_ScaleHi)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrOut.O_DAC4 + eAdrOut2.O_ScaleHi, 2)
            End Set
        End Property

        <Category("Output")> _
        Public Property Out4LoadResistor() As UInt16
            Get
                ' &H1A6, device address 1446, the last load resistor word.
                Return BitConverter.ToUInt16(Data, eAdrOut.O_DAC4_LoadRes)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrOut.O_DAC4_LoadRes, 2)
            End Set
        End Property

#End Region


#Region "Properties/Display"
        <Category("Display")> _
        Public Property DisplayAlarmBlink() As Boolean
            Get
                ' Bit 0 of the display flag byte at &H1C0.
                Return (Data(eAdrDisp.D_Bits1) And Disp1Bits.Blink) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Setting the bit leaves the other seven bits of &H1C0 as they were.
                    Data(eAdrDisp.D_Bits1) = Data(eAdrDisp.D_Bits1) Or Disp1Bits.Blink
                Else
                    Data(eAdrDisp.D_Bits1) = Data(eAdrDisp.D_Bits1) And (Not Disp1Bits.Blink)
                End If
            End Set
        End Property

        <Category("Display")> _
        Public Property DisplayRow1() As eDisplaySel123
            Get
                ' One byte at &H1C2, device address 1474; a stored 2 shows Temp.
                Return Data(eAdrDisp.D_Row1)
            End Get
            Set(ByVal value As eDisplaySel123)
                Data(eAdrDisp.D_Row1) = value
            End Set
        End Property

        <Category("Display")> _
        Public Property DisplayRow2() As eDisplaySel123

            Get
                ' One byte at &H1C4, device address 1476.
                Return Data(eAdrDisp.D_Row2)
            End Get
            Set(ByVal value As eDisplaySel123)
                Data(eAdrDisp.D_Row2) = value
            End Set
        End Property

        <Category("Display")> _
        Public Property DisplayRow3() As eDisplaySel123
            Get
                ' One byte at &H1C6, device address 1478.
                Return Data(eAdrDisp.D_Row3)
            End Get
            Set(ByVal value As eDisplaySel123)
                Data(eAdrDisp.D_Row3) = value
            End Set
        End Property

        <Category("Display")> _
        Public Property DisplayRow4() As eDisplaySel4
            Get
                ' One byte at &H1C8, device address 1480; a stored 1 shows Calc, 3 shows
                ' AnalogIn2.
                Return Data(eAdrDisp.D_Row4)
            End Get
            Set(ByVal value As eDisplaySel4)
                Data(eAdrDisp.D_Row4) = value
            End Set
        End Property

        <Category("Display")> _
        Public Property DisplayRow51() As eDisplaySel5
            Get
                ' One byte at &H1CA, device address 1482; a stored 3 shows AmbientPressure.
                Return Data(eAdrDisp.D_Row51)
            End Get
            Set(ByVal value As eDisplaySel5)
                Data(eAdrDisp.D_Row51) = value
            End Set
        End Property

        <Category("Display")> _
        Public Property DisplayRow52() As eDisplaySel5
            Get
                ' One byte at &H1CC, device address 1484.
                Return Data(eAdrDisp.D_Row52)
            End Get
            Set(ByVal value As eDisplaySel5)
                Data(eAdrDisp.D_Row52) = value
            End Set
        End Property

        ''' <summary>
        ''' Kept out of XML; PixelColorStr carries the value as HTML text instead. The value
        ''' read back is the 5-6-5 reduction of what was set.
        ''' </summary>
        <Category("Display"), XmlIgnore()> _
        Public Property PixelColor() As Color
            Get
                ' The bytes at &H1D2 and &H1D3 form the 5-6-5 word, low byte first.
                Dim ret As UInt16 = BitConverter.ToUInt16(Data, eAdrDisp.D_PixCol)
                ' FromArgb with three components builds an opaque colour, so alpha always reads
                ' back as 255.
                Return UShortToColor(ret)
            End Get
            Set(ByVal value As Color)
                ' ColorToBytes returns two bytes, so only &H1D2 and &H1D3 change, and the alpha of
                ' the given colour is discarded.
                Array.Copy(ColorToBytes(value), 0, Data, eAdrDisp.D_PixCol, 2)
            End Set
        End Property

        ''' <summary>
        ''' Exists for XML serialization and is hidden from the property grid. A colour built
        ''' from the buffer is unnamed, so ToHtml gives hex, for example "#F8FCF8" after setting
        ''' white.
        ''' </summary>
        <Browsable(False)> _
        Public Property PixelColorStr() As String
            Get
                ' A colour built from the buffer is unnamed, so ToHtml returns "#" and six hex
                ' digits rather than a colour name.
                Return ColorTranslator.ToHtml(PixelColor)
            End Get
            Set(ByVal value As String)
                ' The parsed colour passes through the PixelColor setter and is reduced to 5-6-5,
                ' so "#FFFFFF" and "#F8FCF8" both store &HFFFF.
                PixelColor = ColorTranslator.FromHtml(value)
            End Set
        End Property

        <Category("Display"), XmlIgnore()> _
        Public Property PixelColorAlarm() As Color
            Get
                ' The alarm colour word is at &H1D4 and &H1D5, device address 1492.
                Dim ret As UInt16 = BitConverter.ToUInt16(Data, eAdrDisp.D_PixColAlarm)
                Return UShortToColor(ret)
            End Get
            Set(ByVal value As Color)
                ' Alpha is ignored here as well, so a half-transparent red stores the same word as
                ' opaque red.
                Array.Copy(ColorToBytes(value), 0, Data, eAdrDisp.D_PixColAlarm, 2)
            End Set
        End Property

        <Browsable(False)> _
        Public Property PixelColorAlarmStr() As String
            Get
                ' After the constructor's Color.Red, this reads "#F80000": the red channel 255
                ' comes back as 248.
                Return ColorTranslator.ToHtml(PixelColorAlarm)
            End Get
            Set(ByVal value As String)
                PixelColorAlarm = ColorTranslator.FromHtml(value)
            End Set
        End Property

        <Category("Display"), XmlIgnore()> _
        Public Property BackgroundColor() As Color
            Get
                ' The background word is at &H1DA and &H1DB; the constructor's Color.Black stores
                ' &H0000.
                Dim ret As UInt16 = BitConverter.ToUInt16(Data, eAdrDisp.D_BackColor)
                Return UShortToColor(ret)
            End Get
            Set(ByVal value As Color)
                Array.Copy(ColorToBytes(value), 0, Data, eAdrDisp.D_BackColor, 2)
            End Set
        End Property

        <Browsable(False)> _
        Public Property BackgroundColorStr() As String
            Get
                ' Black survives the reduction exactly and reads back as "#000000".
                Return ColorTranslator.ToHtml(BackgroundColor)
            End Get
            Set(ByVal value As String)
                BackgroundColor = ColorTranslator.FromHtml(value)
            End Set
        End Property

        <Category("Display")> _
        Public Property BacklightBrightness() As eDisplayDim
            Get
                ' One byte at &H1DC, device address 1500; a stored 8 reads as BL20.
                Return Data(eAdrDisp.D_Dimm)
            End Get
            Set(ByVal value As eDisplayDim)
                Data(eAdrDisp.D_Dimm) = value
            End Set
        End Property
#End Region


#Region "Properties/Calculations"
        <Category("Calculation")> _
        Public Property Calculation() As eCalculation
            Get
                ' One byte at &H200, device address 1536; a stored 9 reads as
                ' CALC_SATURATION_PR_Ew.
                Return Data(eAdrCalculation.C_CalcType)
            End Get
            Set(ByVal value As eCalculation)
                ' Only the low byte of the 2-byte slot is written, so &H201 keeps its loaded
                ' value.
                Data(eAdrCalculation.C_CalcType) = value
            End Set
        End Property
#End Region

#Region "Properties/AnalogIn"

        <Category("AnalogIn")> _
        Public Property AnalogIn1AutoUnit() As Boolean
            Get
                ' Bit 0 of A_Bits1 at &H2C0.
                Return (Data(eAdrAnalogIn.A_Bits1) And Analog1Bits.Input1AutoUnit) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrAnalogIn.A_Bits1) = Data(eAdrAnalogIn.A_Bits1) Or Analog1Bits.Input1AutoUnit
                Else
                    Data(eAdrAnalogIn.A_Bits1) = Data(eAdrAnalogIn.A_Bits1) And (Not Analog1Bits.Input1AutoUnit)
                End If
            End Set
        End Property

        <Category("AnalogIn")> _
        Public Property AnalogIn2AutoUnit() As Boolean
            Get
                ' Bit 1 of the same byte; a stored 3 has both inputs on automatic units.
                Return (Data(eAdrAnalogIn.A_Bits1) And Analog1Bits.Input2AutoUnit) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrAnalogIn.A_Bits1) = Data(eAdrAnalogIn.A_Bits1) Or Analog1Bits.Input2AutoUnit
                Else
                    Data(eAdrAnalogIn.A_Bits1) = Data(eAdrAnalogIn.A_Bits1) And (Not Analog1Bits.Input2AutoUnit)
                End If
            End Set
        End Property


        <Category("AnalogIn")> _
        Public Property AnalogIn1Type() As eAnalogIn
            Get
                ' One byte at &H2C2, device address 1730; 0 is voltage and 1 current.
                Return Data(eAdrAnalogIn.A_AIn1Select)
            End Get
            Set(ByVal value As eAnalogIn)
                Data(eAdrAnalogIn.A_AIn1Select) = value
            End Set
        End Property


        <Category("AnalogIn")> _
        Public Property AnalogIn2Type() As eAnalogIn
            Get
                ' One byte at &H2C4, device address 1732.
                Return Data(eAdrAnalogIn.A_AIn2Select)
            End Get
            Set(ByVal value As eAnalogIn)
                Data(eAdrAnalogIn.A_AIn2Select) = value
            End Set
        End Property

        <Category("AnalogIn")> _
        Public Property AnalogIn1RangeLow() As Short
            Get
                ' Signed word at &H2C6, device address 1734.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AIn1RangeLo)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAnalogIn.A_AIn1RangeLo, 2)
            End Set
        End Property

        <Category("AnalogIn")> _
        Public Property AnalogIn1RangeHigh() As Short
            Get
                ' Signed word at &H2C8, device address 1736.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AIn1RangeHigh)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAnalogIn.A_AIn1RangeHigh, 2)
            End Set
        End Property

        <Category("AnalogIn")> _
        Public Property AnalogIn1ScaleLow() As Short
            Get
                ' Signed word at &H2CA, device address 1738.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AIn1ScaleLo)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAnalogIn.A_AIn1ScaleLo, 2)
            End Set
        End Property

        <Category("AnalogIn")> _
        Public Property AnalogIn1ScaleHigh() As Short
            Get
                ' Signed word at &H2CC, device address 1740, the last of input 1's four words.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AIn1ScaleHi)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAnalogIn.A_AIn1ScaleHi, 2)
            End Set
        End Property
        <Category("AnalogIn")> _
        Public Property AnalogIn2RangeLow() As Short
            Get
                ' Signed word at &H2CE, device address 1742, where input 2's four words begin.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AIn2RangeLo)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAnalogIn.A_AIn2RangeLo, 2)
            End Set
        End Property

        <Category("AnalogIn")> _
        Public Property AnalogIn2RangeHigh() As Short
            Get
                ' Signed word at &H2D0, device address 1744.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AIn2RangeHigh)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAnalogIn.A_AIn2RangeHigh, 2)
            End Set
        End Property

        <Category("AnalogIn")> _
        Public Property AnalogIn2ScaleLow() As Short
            Get
                ' Signed word at &H2D2, device address 1746.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AIn2ScaleLo)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAnalogIn.A_AIn2ScaleLo, 2)
            End Set
        End Property

        <Category("AnalogIn")> _
        Public Property AnalogIn2ScaleHigh() As Short
            Get
                ' Signed word at &H2D4, device address 1748.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AIn2ScaleHi)
            End Get
            Set(ByVal value As Short)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAnalogIn.A_AIn2ScaleHi, 2)
            End Set
        End Property


#End Region

#Region "Properties/Alarm"

        <Category("Alarm")> _
        Public Property AlarmDPEnable() As Boolean
            Get
                ' Bit 0 of the alarm flag byte at &H220.
                Return (Data(eAdrAlarm.A_Bits1) And Alarm1Bits.DiffPressureEnable) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or Alarm1Bits.DiffPressureEnable
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And (Not Alarm1Bits.DiffPressureEnable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmHumiEnable() As Boolean
            Get
                ' Bit 1 (&H2).
                Return (Data(eAdrAlarm.A_Bits1) And Alarm1Bits.HumiEnable) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or Alarm1Bits.HumiEnable
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And (Not Alarm1Bits.HumiEnable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmTempEnable() As Boolean
            Get
                ' Bit 2 (&H4).
                Return (Data(eAdrAlarm.A_Bits1) And Alarm1Bits.TempEnable) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or Alarm1Bits.TempEnable
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And (Not Alarm1Bits.TempEnable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmCalcEnable() As Boolean
            Get
                ' Bit 3 (&H8).
                Return (Data(eAdrAlarm.A_Bits1) And Alarm1Bits.CalcEnable) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or Alarm1Bits.CalcEnable
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And (Not Alarm1Bits.CalcEnable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmAnalogIn1Enable() As Boolean
            Get
                ' Bit 4 (&H10).
                Return (Data(eAdrAlarm.A_Bits1) And Alarm1Bits.AnalogIn1Enable) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or Alarm1Bits.AnalogIn1Enable
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And (Not Alarm1Bits.AnalogIn1Enable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmAnalogIn2Enable() As Boolean
            Get
                ' Bit 5 (&H20).
                Return (Data(eAdrAlarm.A_Bits1) And Alarm1Bits.AnalogIn2Enable) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or Alarm1Bits.AnalogIn2Enable
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And (Not Alarm1Bits.AnalogIn2Enable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmDigitalIn1Enable() As Boolean
            Get
                ' Bit 6 (&H40).
                Return (Data(eAdrAlarm.A_Bits1) And Alarm1Bits.DigitalIn1Enable) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or Alarm1Bits.DigitalIn1Enable
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And (Not Alarm1Bits.DigitalIn1Enable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmDigitalIn2Enable() As Boolean
            Get
                ' Bit 7 (&H80); enabling every alarm makes the byte &HFF.
                Return (Data(eAdrAlarm.A_Bits1) And Alarm1Bits.DigitalIn2Enable) > 0
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or Alarm1Bits.DigitalIn2Enable
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And (Not Alarm1Bits.DigitalIn2Enable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmDPLow() As Single
            Get
                ' Single at &H222, device address 1570.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_DiffPressLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_DiffPressLow, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmDPHi() As Single
            Get
                ' Single at &H226, device address 1574.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_DiffPressHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_DiffPressHi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmDPHy() As Single
            Get
                ' Single at &H22A, device address 1578, the last of the differential-pressure
                ' triple.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_DiffPressHy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_DiffPressHy, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmHumiLow() As Single
            Get
                ' Single at &H22E, device address 1582.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_HumiLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_HumiLow, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmHumiHi() As Single
            Get
                ' Single at &H232, device address 1586.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_HumiHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_HumiHi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmHumiHy() As Single
            Get
                ' Single at &H236, device address 1590.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_HumiHy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_HumiHy, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmTempLow() As Single
            Get
                ' Single at &H23A, device address 1594.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_TempLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_TempLow, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmTempHi() As Single
            Get
                ' Single at &H23E, device address 1598.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_TempHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_TempHi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmTempHy() As Single
            Get
                ' Single at &H242, device address 1602.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_TempHy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_TempHy, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmCalcLow() As Single
            Get
                ' Single at &H246, device address 1606.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_CalcLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_CalcLow, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmCalcHi() As Single
            Get
                ' Single at &H24A, device address 1610.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_CalcHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_CalcHi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmCalcHy() As Single
            Get
                ' Single at &H24E, device address 1614.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_CalcHy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_CalcHy, 4)
            End Set
        End Property


        <Category("Alarm")> _
        Public Property AlarmAnalogIn1Low() As Single
            Get
                ' Single at &H252, device address 1618.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_AIn1Low)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_AIn1Low, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmAnalogIn1Hi() As Single
            Get
                ' Single at &H256, device address 1622.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_AIn1Hi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_AIn1Hi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmAnalogIn1Hy() As Single
            Get
                ' Single at &H25A, device address 1626.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_AIn1Hy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_AIn1Hy, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmAnalogIn2Low() As Single
            Get
                ' Single at &H25E, device address 1630.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_AIn2Low)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_AIn2Low, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmAnalogIn2Hi() As Single
            Get
                ' Single at &H262, device address 1634.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_AIn2Hi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_AIn2Hi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmAnalogIn2Hy() As Single
            Get
                ' Single at &H266, device address 1638, the last analog threshold.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_AIn2Hy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrAlarm.A_AIn2Hy, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmDigitalIn1() As Boolean
            Get
                ' Any non-zero byte at &H26A reads as True.
                Return Data(eAdrAlarm.A_DIn1) > 0
            End Get
            Set(ByVal value As Boolean)
                Data(eAdrAlarm.A_DIn1) = IIf(value, 1, 0)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmDigitalIn2() As Boolean
            Get
                ' Any non-zero byte at &H26C reads as True.
                Return Data(eAdrAlarm.A_DIn2) > 0
            End Get
            Set(ByVal value As Boolean)
                Data(eAdrAlarm.A_DIn2) = IIf(value, 1, 0)
            End Set
        End Property




#End Region


#Region "Properties/Relais"
        <Category("Relais")> _
        Public Property Relais1AlarmSource() As eRelaisSource
            Get
                ' The alarm source is the first byte of the relay's block, the R2_Cfg offset.
                Return Data(eAdrRelais.R_Relais1)
            End Get
            Set(ByVal value As eRelaisSource)
                ' Only the first byte of the 2-byte R2_Cfg slot is written; relay 1's source is at
                ' device address 1664.
                Data(eAdrRelais.R_Relais1) = value
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais1OffEndOfAlarm() As Boolean
            Get
                ' Both off-conditions share the byte at R2_OffFlags, and each setter touches
                ' only its own bit.
                Return (Data(eAdrRelais.R_Relais1 + eAdrRelais2.R2_OffFlags) And RelaisBits.EndOfAlarm) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Setting EndOfAlarm on a stored 2 gives 3, so AfterMaxTime stays set.
                    Data(eAdrRelais.R_Relais1 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais1 + eAdrRelais2.R2_OffFlags) Or RelaisBits.EndOfAlarm
                Else
                    Data(eAdrRelais.R_Relais1 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais1 + eAdrRelais2.R2_OffFlags) And (Not RelaisBits.EndOfAlarm)
                End If
            End Set
        End Property


        <Category("Relais")> _
        Public Property Relais1OffAfterMaxTime() As Boolean
            Get
                ' Bit 1 of relay 1's flag byte at &H282, device address 1666.
                Return (Data(eAdrRelais.R_Relais1 + eAdrRelais2.R2_OffFlags) And RelaisBits.AfterMaxTime) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrRelais.R_Relais1 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais1 + eAdrRelais2.R2_OffFlags) Or RelaisBits.AfterMaxTime
                Else
                    Data(eAdrRelais.R_Relais1 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais1 + eAdrRelais2.R2_OffFlags) And (Not RelaisBits.AfterMaxTime)
                End If
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais1AlarmOnDelay() As UInt16
            Get
                ' On-delay and timeout are unsigned 16-bit words at offsets 4 and 6 of the
                ' relay block.
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_Relais1 + eAdrRelais2.R2_OnDelay)
            End Get
            Set(ByVal value As UInt16)
                ' &H280 + 4 = &H284, device address 1668.
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrRelais.R_Relais1 + eAdrRelais2.R2_OnDelay, 2)
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais1AlarmTimeout() As UInt16
            Get
                ' &H280 + 6 = &H286, device address 1670, the last word of relay 1's block.
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_Relais1 + eAdrRelais2.R2_AlarmTimeout)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrRelais.R_Relais1 + eAdrRelais2.R2_AlarmTimeout, 2)
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais2AlarmSource() As eRelaisSource
            Get
                ' Relay 2's block starts at &H288, device address 1672.
                Return Data(eAdrRelais.R_Relais2)
            End Get
            Set(ByVal value As eRelaisSource)
                Data(eAdrRelais.R_Relais2) = value
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais2OffEndOfAlarm() As Boolean
            Get
                ' Flag byte at &H288 + 2 = &H28A, device address 1674.
                Return (Data(eAdrRelais.R_Relais2 + eAdrRelais2.R2_OffFlags) And RelaisBits.EndOfAlarm) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrRelais.R_Relais2 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais2 + eAdrRelais2.R2_OffFlags) Or RelaisBits.EndOfAlarm
                Else
                    Data(eAdrRelais.R_Relais2 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais2 + eAdrRelais2.R2_OffFlags) And (Not RelaisBits.EndOfAlarm)
                End If
            End Set
        End Property


        <Category("Relais")> _
        Public Property Relais2OffAfterMaxTime() As Boolean
            Get
                ' Bit 1 of the same byte at &H28A.
                Return (Data(eAdrRelais.R_Relais2 + eAdrRelais2.R2_OffFlags) And RelaisBits.AfterMaxTime) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrRelais.R_Relais2 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais2 + eAdrRelais2.R2_OffFlags) Or RelaisBits.AfterMaxTime
                Else
                    Data(eAdrRelais.R_Relais2 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais2 + eAdrRelais2.R2_OffFlags) And (Not RelaisBits.AfterMaxTime)
                End If
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais2AlarmOnDelay() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_Relais2 + eAdrRelais2.R2_OnDelay)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrRelais.R_Relais2 + eAdrRelais2.R2_OnDelay, 2)
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais2AlarmTimeout() As UInt16
            Get
                ' &H288 + 6 = &H28E, device address 1678.
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_Relais2 + eAdrRelais2.R2_AlarmTimeout)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrRelais.R_Relais2 + eAdrRelais2.R2_AlarmTimeout, 2)
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais3AlarmSource() As eRelaisSource
            Get
                ' Relay 3's block starts at &H290, device address 1680.
                Return Data(eAdrRelais.R_Relais3)
            End Get
            Set(ByVal value As eRelaisSource)
                Data(eAdrRelais.R_Relais3) = value
            End Set
        End Property


        <Category("Relais")> _
        Public Property Relais3OffEndOfAlarm() As Boolean
            Get
                ' Flag byte at &H292, device address 1682.
                Return (Data(eAdrRelais.R_Relais3 + eAdrRelais2.R2_OffFlags) And RelaisBits.EndOfAlarm) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrRelais.R_Relais3 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais3 + eAdrRelais2.R2_OffFlags) Or RelaisBits.EndOfAlarm
                Else
                    Data(eAdrRelais.R_Relais3 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais3 + eAdrRelais2.R2_OffFlags) And (Not RelaisBits.EndOfAlarm)
                End If
            End Set
        End Property


        <Category("Relais")> _
        Public Property Relais3OffAfterMaxTime() As Boolean
            Get
                ' Bit 1 of the byte at &H292.
                Return (Data(eAdrRelais.R_Relais3 + eAdrRelais2.R2_OffFlags) And RelaisBits.AfterMaxTime) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrRelais.R_Relais3 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais3 + eAdrRelais2.R2_OffFlags) Or RelaisBits.AfterMaxTime
                Else
                    Data(eAdrRelais.R_Relais3 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais3 + eAdrRelais2.R2_OffFlags) And (Not RelaisBits.AfterMaxTime)
                End If
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais3AlarmOnDelay() As UInt16
            Get
                ' &H290 + 4 = &H294, device address 1684.
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_Relais3 + eAdrRelais2.R2_OnDelay)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrRelais.R_Relais3 + eAdrRelais2.R2_OnDelay, 2)
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais3AlarmTimeout() As UInt16
            Get
                ' &H290 + 6 = &H296, device address 1686.
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_Relais3 + eAdrRelais2.R2_AlarmTimeout)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrRelais.R_Relais3 + eAdrRelais2.R2_AlarmTimeout, 2)
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais4AlarmSource() As eRelaisSource
            Get
                ' Relay 4's block starts at &H298, device address 1688.
                Return Data(eAdrRelais.R_Relais4)
            End Get
            Set(ByVal value As eRelaisSource)
                Data(eAdrRelais.R_Relais4) = value
            End Set
        End Property


        <Category("Relais")> _
        Public Property Relais4OffEndOfAlarm() As Boolean
            Get
                ' Flag byte at &H29A, device address 1690.
                Return (Data(eAdrRelais.R_Relais4 + eAdrRelais2.R2_OffFlags) And RelaisBits.EndOfAlarm) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrRelais.R_Relais4 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais4 + eAdrRelais2.R2_OffFlags) Or RelaisBits.EndOfAlarm
                Else
                    Data(eAdrRelais.R_Relais4 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais4 + eAdrRelais2.R2_OffFlags) And (Not RelaisBits.EndOfAlarm)
                End If
            End Set
        End Property


        <Category("Relais")> _
        Public Property Relais4OffAfterMaxTime() As Boolean
            Get
                ' Bit 1 of the byte at &H29A.
                Return (Data(eAdrRelais.R_Relais4 + eAdrRelais2.R2_OffFlags) And RelaisBits.AfterMaxTime) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrRelais.R_Relais4 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais4 + eAdrRelais2.R2_OffFlags) Or RelaisBits.AfterMaxTime
                Else
                    Data(eAdrRelais.R_Relais4 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais4 + eAdrRelais2.R2_OffFlags) And (Not RelaisBits.AfterMaxTime)
                End If
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais4AlarmOnDelay() As UInt16
            Get
                ' &H298 + 4 = &H29C, device address 1692.
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_Relais4 + eAdrRelais2.R2_OnDelay)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrRelais.R_Relais4 + eAdrRelais2.R2_OnDelay, 2)
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais4AlarmTimeout() As UInt16
            Get
                ' &H298 + 6 = &H29E, device address 1694.
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_Relais4 + eAdrRelais2.R2_AlarmTimeout)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrRelais.R_Relais4 + eAdrRelais2.R2_AlarmTimeout, 2)
            End Set
        End Property


        <Category("Relais")> _
        Public Property Relais5AlarmSource() As eRelaisSource
            Get
                ' Relay 5's block starts at &H2A0, device address 1696.
                Return Data(eAdrRelais.R_Relais5)
            End Get
            Set(ByVal value As eRelaisSource)
                Data(eAdrRelais.R_Relais5) = value
            End Set
        End Property


        <Category("Relais")> _
        Public Property Relais5OffEndOfAlarm() As Boolean
            Get
                ' Flag byte at &H2A2, device address 1698.
                Return (Data(eAdrRelais.R_Relais5 + eAdrRelais2.R2_OffFlags) And RelaisBits.EndOfAlarm) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrRelais.R_Relais5 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais5 + eAdrRelais2.R2_OffFlags) Or RelaisBits.EndOfAlarm
                Else
                    Data(eAdrRelais.R_Relais5 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais5 + eAdrRelais2.R2_OffFlags) And (Not RelaisBits.EndOfAlarm)
                End If
            End Set
        End Property


        <Category("Relais")> _
        Public Property Relais5OffAfterMaxTime() As Boolean
            Get
                ' Bit 1 of the byte at &H2A2.
                Return (Data(eAdrRelais.R_Relais5 + eAdrRelais2.R2_OffFlags) And RelaisBits.AfterMaxTime) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrRelais.R_Relais5 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais5 + eAdrRelais2.R2_OffFlags) Or RelaisBits.AfterMaxTime
                Else
                    Data(eAdrRelais.R_Relais5 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais5 + eAdrRelais2.R2_OffFlags) And (Not RelaisBits.AfterMaxTime)
                End If
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais5AlarmOnDelay() As UInt16
            Get
                ' &H2A0 + 4 = &H2A4, device address 1700.
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_Relais5 + eAdrRelais2.R2_OnDelay)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrRelais.R_Relais5 + eAdrRelais2.R2_OnDelay, 2)
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais5AlarmTimeout() As UInt16
            Get
                ' &H2A0 + 6 = &H2A6, device address 1702.
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_Relais5 + eAdrRelais2.R2_AlarmTimeout)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrRelais.R_Relais5 + eAdrRelais2.R2_AlarmTimeout, 2)
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais6AlarmSource() As eRelaisSource
            Get
                ' Relay 6's block starts at &H2A8, device address 1704.
                Return Data(eAdrRelais.R_Relais6)
            End Get
            Set(ByVal value As eRelaisSource)
                Data(eAdrRelais.R_Relais6) = value
            End Set
        End Property


        <Category("Relais")> _
        Public Property Relais6OffEndOfAlarm() As Boolean
            Get
                ' Flag byte at &H2AA, device address 1706.
                Return (Data(eAdrRelais.R_Relais6 + eAdrRelais2.R2_OffFlags) And RelaisBits.EndOfAlarm) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrRelais.R_Relais6 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais6 + eAdrRelais2.R2_OffFlags) Or RelaisBits.EndOfAlarm
                Else
                    Data(eAdrRelais.R_Relais6 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais6 + eAdrRelais2.R2_OffFlags) And (Not RelaisBits.EndOfAlarm)
                End If
            End Set
        End Property


        <Category("Relais")> _
        Public Property Relais6OffAfterMaxTime() As Boolean
            Get
                ' Bit 1 of the byte at &H2AA.
                Return (Data(eAdrRelais.R_Relais6 + eAdrRelais2.R2_OffFlags) And RelaisBits.AfterMaxTime) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrRelais.R_Relais6 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais6 + eAdrRelais2.R2_OffFlags) Or RelaisBits.AfterMaxTime
                Else
                    Data(eAdrRelais.R_Relais6 + eAdrRelais2.R2_OffFlags) = Data(eAdrRelais.R_Relais6 + eAdrRelais2.R2_OffFlags) And (Not RelaisBits.AfterMaxTime)
                End If
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais6AlarmOnDelay() As UInt16
            Get
                ' &H2A8 + 4 = &H2AC, device address 1708.
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_Relais6 + eAdrRelais2.R2_OnDelay)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrRelais.R_Relais6 + eAdrRelais2.R2_OnDelay, 2)
            End Set
        End Property

        <Category("Relais")> _
        Public Property Relais6AlarmTimeout() As UInt16
            Get
                ' &H2A8 + 6 = &H2AE, device address 1710, the last word of the relay area.
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_Relais6 + eAdrRelais2.R2_AlarmTimeout)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrRelais.R_Relais6 + eAdrRelais2.R2_AlarmTimeout, 2)
            End Set
        End Property

#End Region

#Region "Properties/DigtalIn"

        <Category("DigtalIn")> _
        Public Property DescriptionDigitalIn1Low() As String
            Get
                ' These are 20-byte UTF-8 slots, with the same truncation and multi-byte rules
                ' as the 12-byte descriptions.
                Return Encoding.UTF8.GetString(Data, eAdrDigitalIn.D_DIn1DescriptLo, 20).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                ' Text whose UTF-8 bytes exceed 20 is cut at the last whole character that fits.
                SetText(Data, value, eAdrDigitalIn.D_DIn1DescriptLo, 20)
            End Set
        End Property

        <Category("DigtalIn")> _
        Public Property DescriptionDigitalIn1High() As String
            Get
                ' The 20 bytes from &H2F6, device address 1782.
                Return Encoding.UTF8.GetString(Data, eAdrDigitalIn.D_DIn1DescriptHi, 20).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDigitalIn.D_DIn1DescriptHi, 20)
            End Set
        End Property

        <Category("DigtalIn")> _
        Public Property DescriptionDigitalIn2Low() As String
            Get
                ' The 20 bytes from &H30A, device address 1802.
                Return Encoding.UTF8.GetString(Data, eAdrDigitalIn.D_DIn2DescriptLo, 20).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDigitalIn.D_DIn2DescriptLo, 20)
            End Set
        End Property


        <Category("DigtalIn")> _
        Public Property DescriptionDigitalIn2High() As String
            Get
                ' The 20 bytes from &H31E, device address 1822, ending at &H331.
                Return Encoding.UTF8.GetString(Data, eAdrDigitalIn.D_DIn2DescriptHi, 20).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDigitalIn.D_DIn2DescriptHi, 20)
            End Set
        End Property

#End Region

#Region "Properties/Ethernet"

        <Category("Ethernet")> _
        Public Property DHCP() As Boolean
            Get
                ' Bit 0 of the Ethernet flag byte at &H340.
                Return (Data(eAdrEthernet.D_Bits1) And Ethernet1Bits.DHCPEnable) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Setting the flag leaves the other bits of &H340 unchanged.
                    Data(eAdrEthernet.D_Bits1) = Data(eAdrEthernet.D_Bits1) Or Ethernet1Bits.DHCPEnable
                Else
                    Data(eAdrEthernet.D_Bits1) = Data(eAdrEthernet.D_Bits1) And (Not Ethernet1Bits.DHCPEnable)
                End If
            End Set
        End Property

        <Category("Ethernet")> _
        Public ReadOnly Property MAC() As String
            Get
                ' Seventeen ASCII characters, the length of six hex pairs with five
                ' separators. The property is read-only here, so GetData writes it back
                ' exactly as it was read.
                Return Encoding.ASCII.GetString(Data, eAdrEthernet.D_MAC, 17).Trim
            End Get
        End Property

        <Category("Ethernet")> _
        Public Property IP() As String
            Get
                ' Read as space-padded ASCII and trimmed. Nulls are not stripped here, unlike
                ' in the UTF-8 text fields.
                Return Encoding.ASCII.GetString(Data, eAdrEthernet.D_IP, 16).Trim
            End Get
            Set(ByVal value As String)
                ' The initial value is discarded, because TryParse overwrites parsedIp.
                Dim parsedIp As New IPAddress(0)
                If IPAddress.TryParse(value, parsedIp) = False Then
                    Throw New FormatException("Invalid IP")
                End If

                ' A dotted IPv4 text is at most 15 characters, so padding to 16 always leaves at
                ' least one trailing space.
                value = parsedIp.ToString.PadRight(16)
                ' Array.Copy takes exactly 16 bytes, filling &H354 to &H363.
                Array.Copy(Encoding.ASCII.GetBytes(value), 0, Data, eAdrEthernet.D_IP, 16)
            End Set
        End Property

        <Category("Ethernet")> _
        Public Property [Subnet]() As String
            Get
                ' The 16 bytes from &H364, device address 1892.
                Return Encoding.ASCII.GetString(Data, eAdrEthernet.D_SUB, 16).Trim
            End Get
            Set(ByVal value As String)
                Dim parsedIp As New IPAddress(0)
                If IPAddress.TryParse(value, parsedIp) = False Then
                    ' The throw happens before anything is copied, so a rejected text leaves the
                    ' stored subnet as it was.
                    Throw New FormatException("Invalid IP")
                End If

                value = parsedIp.ToString.PadRight(16)
                ' Fills &H364 to &H373.
                Array.Copy(Encoding.ASCII.GetBytes(value), 0, Data, eAdrEthernet.D_SUB, 16)
            End Set
        End Property

        <Category("Ethernet")> _
        Public Property Gateway() As String
            Get
                ' The 16 bytes from &H374, device address 1908.
                Return Encoding.ASCII.GetString(Data, eAdrEthernet.D_GATE, 16).Trim
            End Get
            Set(ByVal value As String)
                Dim parsedIp As New IPAddress(0)
                If IPAddress.TryParse(value, parsedIp) = False Then
                    ' As with the subnet, a rejected text leaves the stored gateway unchanged.
                    Throw New FormatException("Invalid IP")
                End If

                value = parsedIp.ToString.PadRight(16)
                ' Fills &H374 to &H383, the end of the Ethernet texts.
                Array.Copy(Encoding.ASCII.GetBytes(value), 0, Data, eAdrEthernet.D_GATE, 16)
            End Set
        End Property


#End Region

#Region "Properties/RS485"
        <Category("RS485")> _
        Public Property RS485Address() As UInt16
            Get
                ' UInt16 at &H3A0 and &H3A1.
                Return BitConverter.ToUInt16(Data, eAdrRS485.R_Addr)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrRS485.R_Addr, 2)
            End Set
        End Property

        <Category("RS485")> _
        Public Property ModbusMode() As eModbusMode
            Get
                ' One byte at &H3A2, device address 1954; a stored 3 reads as NoChange.
                Return Data(eAdrRS485.R_ModBusMode)
            End Get
            Set(ByVal value As eModbusMode)
                Data(eAdrRS485.R_ModBusMode) = value
            End Set
        End Property

#End Region


#Region "Properties/Switches"
        <Category("Switches")> _
        Public Property EnableSwitchCleaning() As Boolean
            Get
                ' Bit 0 of the switch flag byte at &H3B0.
                Return (Data(eAdrSwitches.S_Bits1) And Switchtes1Bits.EnableCleaning) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrSwitches.S_Bits1) = Data(eAdrSwitches.S_Bits1) Or Switchtes1Bits.EnableCleaning
                Else
                    Data(eAdrSwitches.S_Bits1) = Data(eAdrSwitches.S_Bits1) And (Not Switchtes1Bits.EnableCleaning)
                End If
            End Set
        End Property

        <Category("Switches")> _
        Public Property EnableSwitchDelay() As Boolean
            Get
                ' Bit 1 of the same byte; a stored 3 has cleaning and delay both enabled.
                Return (Data(eAdrSwitches.S_Bits1) And Switchtes1Bits.EnableDelay) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrSwitches.S_Bits1) = Data(eAdrSwitches.S_Bits1) Or Switchtes1Bits.EnableDelay
                Else
                    Data(eAdrSwitches.S_Bits1) = Data(eAdrSwitches.S_Bits1) And (Not Switchtes1Bits.EnableDelay)
                End If
            End Set
        End Property

        <Category("Switches")> _
        Public Property SwitchLockState() As Boolean
            Get
                ' One byte at &H3B6, device address 1974; any non-zero value reads as True.
                Return Data(eAdrSwitches.S_Lock) > 0
            End Get
            Set(ByVal value As Boolean)
                Data(eAdrSwitches.S_Lock) = IIf(value, 1, 0)
            End Set
        End Property

        <Category("Switches")> _
        Public Property SwitchLockPassword() As String
            Get
                ' Same 8-byte UTF-8 rule as Password. Unlike Password it carries no XmlIgnore,
                ' so it is included when the object is XML-serialized.
                Return Encoding.UTF8.GetString(Data, eAdrSwitches.S_LockPw, 8).Trim({ControlChars.NullChar}).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(8)
                Encoding.UTF8.GetBytes(value, 0, 8, Data, eAdrSwitches.S_LockPw)
            End Set
        End Property

#End Region


#Region "Properties/Valves"
        <Category("Valves")> _
        Public Property ValvesEnableZeroAdjust() As Boolean
            Get
                ' Bit 0 of the valve flag byte at &H3E0.
                Return (Data(eAdrValves.V_Bits1) And Valves1Bits.EnableZeroAdjust) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrValves.V_Bits1) = Data(eAdrValves.V_Bits1) Or Valves1Bits.EnableZeroAdjust
                Else
                    Data(eAdrValves.V_Bits1) = Data(eAdrValves.V_Bits1) And (Not Valves1Bits.EnableZeroAdjust)
                End If
            End Set
        End Property

        <Category("Valves")> _
        Public Property ValvesEnableCalibration() As Boolean
            Get
                ' Bit 1 of the byte at &H3E0.
                Return (Data(eAdrValves.V_Bits1) And Valves1Bits.EnableCalibration) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdrValves.V_Bits1) = Data(eAdrValves.V_Bits1) Or Valves1Bits.EnableCalibration
                Else
                    Data(eAdrValves.V_Bits1) = Data(eAdrValves.V_Bits1) And (Not Valves1Bits.EnableCalibration)
                End If
            End Set
        End Property

        <Category("Valves")> _
        Public Property ValvesZeroAdjustRepeatTime() As UInt32
            Get
                ' UInt32 over &H3E2 to &H3E5, low byte first, so 300 is stored as &H2C, &H01, 0,
                ' 0.
                Return BitConverter.ToUInt32(Data, eAdrValves.V_ZAdjRep)
            End Get
            Set(ByVal value As UInt32)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrValves.V_ZAdjRep, 4)
            End Set
        End Property


#End Region

#Region "Functions"
        ''' <summary>
        ''' Requests the whole block as "ERD 0;01024;1024;". The {1:000} format only sets a
        ''' minimum of three digits, so lengths above 999 print in full.
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                ' The length comes from Data.Length, which follows from Address, so this always
                ' asks for the same 1024 bytes that GetData writes back.
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property


        ''' <summary>
        ''' Expects decimal byte values, each ended by ';', for example "12;0;255;". The last
        ''' split element is the empty text after the final ';' and is skipped, and bytes are
        ''' stored from offset 0 in order.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                ' For "12;0;255;" Split gives four elements, the last one empty, so the loop runs
                ' i = 0 to 2.
                Dim datasplit = DataString.Split(New Char() {";"c})
                For i = 0 To datasplit.Length - 2
                    ' A non-numeric or out-of-range field, or more fields than the buffer
                    ' holds, throws. The error is reported, bytes parsed before it stay
                    ' written, and the rest keep their old values.
                    Data(i) = Byte.Parse(datasplit(i))
                Next
            Catch ex As System.Exception
                ' The exception goes to Communication.ExceptionHandling and is not rethrown, so
                ' SetData returns normally either way.
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub


        ''' <summary>
        ''' Returns anzPakete + 1 entries, because a VB array bound is the upper index: 32 "EWR"
        ''' headers for the 1024 bytes, then "TST". Length and order match GetData entry for
        ''' entry.
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' "/" yields a Double and Ceiling rounds it up; storing it in an Integer
                ' relies on Option Strict Off.
                Dim anzPakete As Integer = Math.Ceiling(Data.Length / 32)
                ' The extra upper slot holds the closing TST.
                Dim writeTexts(anzPakete) As String
                For i = 0 To anzPakete - 1
                    writeTexts(i) = "EWR"
                Next
                ' This TST pairs with the "1;0;0;" data that GetData places at the same index.
                writeTexts(anzPakete) = "TST"
                Return writeTexts
            End Get
        End Property

        ''' <summary>
        ''' The whole buffer is emitted, including bytes no property covers. A block never
        ''' loaded through SetData is therefore written back with whatever the buffer holds,
        ''' zeros or constructor values.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim anzPakete As Integer = Math.Ceiling(Data.Length / 32)
            ' Same 33-entry shape as WriteCommand, so entry k of one pairs with entry k of the
            ' other.
            Dim writeTexts(anzPakete) As String
            For p = 0 To anzPakete - 1
                ' Line p starts at Address + 32 * p, so p = 1 gives "0;01056;". Up to 32 bytes
                ' follow as three-digit decimals, each ended by ';'.
                Dim writeText As String = String.Format("0;{0:00000};", Address + 32 * p)

                For i = 0 To 31
                    ' This guards a short final packet. With 1024 bytes every packet is full.
                    If 32 * p + i >= Data.Length Then Exit For
                    ' Each byte prints as three digits plus ';', so 7 becomes "007;" and a full
                    ' line is 8 + 32 * 4 = 136 characters.
                    writeText = String.Format("{0}{1:000};", writeText, Data(32 * p + i))
                Next
                ' The line for packet p is stored at index p, matching the EWR at the same index.
                writeTexts(p) = writeText
            Next

            ' This is the data for the closing TST entry of WriteCommand, sent after the last
            ' EWR line.
            writeTexts(anzPakete) = "1;0;0;"
            ' Indexes 0 to 31 carry the data lines and index 32 the closing entry.
            Return writeTexts
        End Function

#End Region

#Region "Constructor"

        ''' <summary>
        ''' The defaults go through the normal setters, so the address texts must pass
        ''' IPAddress.TryParse or New throws. The colours are reduced to 5-6-5 as soon as they
        ''' are stored.
        ''' </summary>
        Public Sub New()
            ' These setters run before any SetData, so a new object already holds the address
            ' texts and colours in its buffer; a later SetData replaces them.
            IP = "192.168.1.1"
            Subnet = "255.255.255.0"
            Gateway = "192.168.1.0"
            ' Color.White is stored as the word &HFFFF.
            PixelColor = Color.White
            PixelColorAlarm = Color.Red
            ' Color.Black stores &H0000 at &H1DA.
            BackgroundColor = Color.Black
            ' Code 0 at &H1DC; a zeroed buffer would already read the same.
            BacklightBrightness = eDisplayDim.BL100

        End Sub

#End Region


#Region "Function"

        ''' <summary>
        ''' Each channel is widened to 8 bits with the low bits left zero, so the round trip is
        ''' lossy. Color.White stored as &amp;HFFFF reads back as (248, 252, 248).
        ''' </summary>
        Private Function UShortToColor(ByVal pcolor As UInt16) As Color
            ' The red mask then >> 8 moves bits 15 to 11 into bits 7 to 3, so &HF800 gives &HF8 =
            ' 248.
            Dim red As UInt16 = (pcolor And redMask) >> 8
            ' The green mask then >> 3 moves bits 10 to 5 into bits 7 to 2, so &H7E0 gives &HFC =
            ' 252.
            Dim green As UInt16 = (pcolor And greenMask) >> 3
            ' The blue mask then << 3 moves bits 4 to 0 into bits 7 to 3, so &H1F gives &HF8 =
            ' 248.
            Dim blue As UInt16 = (pcolor And blueMask) << 3
            ' Each channel is at most 252, inside FromArgb's range of 0 to 255.
            Return Color.FromArgb(red, green, blue)
        End Function

        ''' <summary>
        ''' Keeps the top 5, 6 and 5 bits of R, G and B. Color.Red (255, 0, 0) gives &amp;HF800,
        ''' written low byte first as &amp;H00, &amp;HF8.
        ''' </summary>
        Private Function ColorToBytes(ByVal pcolor As Color) As Byte()
            ' The bytes are widened to UInt16 first, so the shift by 8 below has room for red's
            ' bits.
            Dim red As UInt16 = pcolor.R
            Dim green As UInt16 = pcolor.G
            Dim blue As UInt16 = pcolor.B
            ' Starting from zero, the three sums below build the word.
            Dim num As UInt16 = 0US
            ' For red 255, 255 << 8 = &HFF00, and the mask keeps &HF800.
            num = num + ((red << 8) And redMask)
            ' For green 128, 128 << 3 = &H400, which lies inside the mask and is kept whole.
            num = num + ((green << 3) And greenMask)
            ' For blue 255, 255 >> 3 = 31 = &H1F.
            num = num + ((blue >> 3) And blueMask)
            ' The three masked parts occupy separate bits, so the sums never carry and + acts like
            ' Or.
            Return BitConverter.GetBytes(num)
        End Function


#End Region
    End Class

    ''' <summary>
    ''' Gerätedaten des Device-Stack
    ''' </summary>
    Public Class DeviceInternalData
        Implements IReadProperty, IWriteProperty

#Region "Enums"
        ''' <summary>
        ''' Block at device address 768, 256 bytes long. It is written with EWR lines only, with
        ''' no closing TST entry.
        ''' </summary>
        Private Const FlashAddress As Integer = &H300

        ''' <summary>
        ''' Offsets are relative to FlashAddress, so ID_AIn1Res at &amp;H24 is device address 768 +
        ''' 36 = 804.
        ''' </summary>
        Private Enum eAdr As Integer
            ID_PressureOffsetRag = &H0
            ID_PressureGainRag = &H4
            ID_PressureOffsetUser = &H8
            ID_PressureGainUser = &HC
            ''' <summary>
            ''' WriteProtection is one byte at &amp;H12, device address 786.
            ''' </summary>
            ID_WriteProtection = &H12
            ''' <summary>
            ''' The ADC reference and the seven switch register words are UInt16s from &amp;H14 to
            ''' &amp;H23.
            ''' </summary>
            ID_ADCRefVoltage = &H14
            ID_SwCmdReg = &H16
            ID_SwProxReg = &H18
            ID_SwIrLedReg = &H1A
            ID_SwAlsReg = &H1C
            ID_SwIntCtrReg = &H1E
            ID_SwLowThresReg = &H20
            ID_SwHighThresReg = &H22
            ID_AIn1Res = &H24
            ID_AIn2Res = &H28
            ''' <summary>
            ''' The three further pressure offsets are Singles at &amp;H2C, &amp;H30 and &amp;H34;
            ''' OffsetMoving and OffsetOver have getters only.
            ''' </summary>
            ID_PressureOffsetMoving = &H2C
            ID_PressureOffsetOver = &H30
            ID_PressureOffsetZero = &H34
            ''' <summary>
            ''' Ten UInt16 scale words run from &amp;H38 to &amp;H4B, ending just before
            ''' ID_Reserve1.
            ''' </summary>
            ID_ScaleHumi = &H38
            ID_ScaleTemp = &H3A
            ID_ScaleDiffP = &H3C
            ID_ScaleCalc = &H3E
            ID_ScaleAIn1 = &H40
            ID_ScaleAIn2 = &H42
            ID_ScaleDIn1 = &H44
            ID_ScaleDIn2 = &H46
            ID_ScaleAmbiP = &H48
            ID_ScaleITemp = &H4A
            ID_Reserve1 = &H4C
            ''' <summary>
            ''' Eight UInt16 thresholds fill &amp;H50 to &amp;H5F, low then high for each of the
            ''' four switches.
            ''' </summary>
            ID_Sw1LowThres = &H50
            ID_Sw1HighThres = &H52
            ID_Sw2LowThres = &H54
            ID_Sw2HighThres = &H56
            ID_Sw3LowThres = &H58
            ID_Sw3HighThres = &H5A
            ID_Sw4LowThres = &H5C
            ID_Sw4HighThres = &H5E
            ID_Reserve2 = &H60
        End Enum

#End Region

#Region "Fields"
#End Region

#Region "Variable"
        ''' <summary>
        ''' Mapped fields end at &amp;H60; the remaining bytes are carried from SetData to
        ''' GetData unchanged.
        ''' </summary>
        Private Data As Byte() = New Byte(255) {}
#End Region


#Region "Properties"
        ''' <summary>
        ''' The pressure Singles sit at 4-byte steps from offset 0: the Rag offset and gain,
        ''' then the user offset and gain.
        ''' </summary>
        <Category("Pressure")> _
        Public Property PressureOffsetRag() As Single
            Get
                ' Single at offset 0, device address 768.
                Return BitConverter.ToSingle(Data, eAdr.ID_PressureOffsetRag)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_PressureOffsetRag, 4)
            End Set
        End Property

        <Category("Pressure")> _
        Public Property PressureGainRag() As Single
            Get
                ' Single at offset 4, device address 772.
                Return BitConverter.ToSingle(Data, eAdr.ID_PressureGainRag)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_PressureGainRag, 4)
            End Set
        End Property

        <Category("Pressure")> _
        Public Property PressureOffsetUser() As Single
            Get
                ' Single at offset 8, device address 776.
                Return BitConverter.ToSingle(Data, eAdr.ID_PressureOffsetUser)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_PressureOffsetUser, 4)
            End Set
        End Property

        <Category("Pressure")> _
        Public Property PressureGainUser() As Single
            Get
                ' Single at &HC, device address 780.
                Return BitConverter.ToSingle(Data, eAdr.ID_PressureGainUser)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_PressureGainUser, 4)
            End Set
        End Property

        ''' <summary>
        ''' Read-only here, but GetData still writes these 4 bytes back as they were read.
        ''' </summary>
        <Category("Pressure")> _
        Public ReadOnly Property OffsetMoving() As Single
            Get
                ' Single at &H2C, device address 812.
                Return BitConverter.ToSingle(Data, eAdr.ID_PressureOffsetMoving)
            End Get
        End Property

        <Category("Pressure")> _
        Public Property OffsetZero() As Single
            Get
                ' Single at &H34, device address 820.
                Return BitConverter.ToSingle(Data, eAdr.ID_PressureOffsetZero)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_PressureOffsetZero, 4)
            End Set
        End Property

        <Category("Pressure")> _
        Public ReadOnly Property OffsetOver() As Single
            Get
                ' Single at &H30, device address 816; with no setter, the bytes only change
                ' through SetData.
                Return BitConverter.ToSingle(Data, eAdr.ID_PressureOffsetOver)
            End Get
        End Property

        ''' <summary>
        ''' Has no Category attribute, so the property grid lists it under its default group.
        ''' </summary>
        Public Property WriteProtection() As Byte
            Get
                ' One byte at &H12, device address 786, exposed as a raw value with no bit masks.
                Return Data(eAdr.ID_WriteProtection)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.ID_WriteProtection) = value
            End Set
        End Property

        <Category("ADC")> _
        Public Property ADCRefVoltage() As UInt16
            Get
                ' UInt16 at &H14, device address 788.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ADCRefVoltage)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_ADCRefVoltage, 2)
            End Set
        End Property

        <Category("Switches")> _
        Public Property SwitchCommandReg() As UInt16
            Get
                ' UInt16 at &H16, device address 790.
                Return BitConverter.ToUInt16(Data, eAdr.ID_SwCmdReg)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_SwCmdReg, 2)
            End Set
        End Property


        <Category("Switches")> _
        Public Property SwitchProximityRateReg() As UInt16
            Get
                ' UInt16 at &H18, device address 792.
                Return BitConverter.ToUInt16(Data, eAdr.ID_SwProxReg)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_SwProxReg, 2)
            End Set
        End Property

        <Category("Switches")> _
        Public Property SwitchIRLedCurrentReg() As UInt16
            Get
                ' UInt16 at &H1A, device address 794.
                Return BitConverter.ToUInt16(Data, eAdr.ID_SwIrLedReg)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_SwIrLedReg, 2)
            End Set
        End Property

        <Category("Switches")> _
        Public Property SwitchAmbientLightParamReg() As UInt16
            Get
                ' UInt16 at &H1C, device address 796.
                Return BitConverter.ToUInt16(Data, eAdr.ID_SwAlsReg)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_SwAlsReg, 2)
            End Set
        End Property

        <Category("Switches")> _
        Public Property SwitchInterruptControlReg() As UInt16
            Get
                ' UInt16 at &H1E, device address 798.
                Return BitConverter.ToUInt16(Data, eAdr.ID_SwIntCtrReg)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_SwIntCtrReg, 2)
            End Set
        End Property

        <Category("Switches")> _
        Public Property SwitchLowThresholdReg() As UInt16
            Get
                ' UInt16 at &H20, device address 800.
                Return BitConverter.ToUInt16(Data, eAdr.ID_SwLowThresReg)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_SwLowThresReg, 2)
            End Set
        End Property

        <Category("Switches")> _
        Public Property SwitchHighThresholdReg() As UInt16
            Get
                ' UInt16 at &H22, device address 802.
                Return BitConverter.ToUInt16(Data, eAdr.ID_SwHighThresReg)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_SwHighThresReg, 2)
            End Set
        End Property

        <Category("AnalogInput")> _
        Public Property AnalogInput1Resistor() As Single
            Get
                ' Single at &H24 to &H27.
                Return BitConverter.ToSingle(Data, eAdr.ID_AIn1Res)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_AIn1Res, 4)
            End Set
        End Property

        <Category("AnalogInput")> _
        Public Property AnalogInput2Resistor() As Single
            Get
                ' Single at &H28 to &H2B, device address 808.
                Return BitConverter.ToSingle(Data, eAdr.ID_AIn2Res)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_AIn2Res, 4)
            End Set
        End Property

        <Category("Scaling")> _
        Public Property ScaleHumi() As UInt16
            Get
                ' UInt16 at &H38, device address 824.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleHumi)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_ScaleHumi, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Public Property ScaleTemp() As UInt16
            Get
                ' UInt16 at &H3A, device address 826.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleTemp)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_ScaleTemp, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Public Property ScaleDiffP() As UInt16
            Get
                ' UInt16 at &H3C, device address 828.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleDiffP)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_ScaleDiffP, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Public Property ScaleCalc() As UInt16
            Get
                ' UInt16 at &H3E, device address 830.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleCalc)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_ScaleCalc, 2)
            End Set
        End Property



        <Category("Scaling")> _
        Public Property ScaleAIn1() As UInt16
            Get
                ' UInt16 at &H40, device address 832.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleAIn1)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_ScaleAIn1, 2)
            End Set
        End Property


        <Category("Scaling")> _
        Public Property ScaleAIn2() As UInt16
            Get
                ' UInt16 at &H42, device address 834.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleAIn2)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_ScaleAIn2, 2)
            End Set
        End Property


        <Category("Scaling")> _
        Public Property ScaleDIn1() As UInt16
            Get
                ' UInt16 at &H44, device address 836.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleDIn1)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_ScaleDIn1, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Public Property ScaleDIn2() As UInt16
            Get
                ' UInt16 at &H46, device address 838.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleDIn2)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_ScaleDIn2, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Public Property ScaleAmbiP() As UInt16
            Get
                ' UInt16 at &H48, device address 840.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleAmbiP)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_ScaleAmbiP, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Public Property ScaleITemp() As UInt16
            Get
                ' UInt16 at &H4A, device address 842, the last scale word.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleITemp)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_ScaleITemp, 2)
            End Set
        End Property

        <Category("Switches")> _
        Public Property Switch1LowThreshold() As UInt16
            Get
                ' UInt16 at &H50, device address 848.
                Return BitConverter.ToUInt16(Data, eAdr.ID_Sw1LowThres)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_Sw1LowThres, 2)
            End Set
        End Property

        <Category("Switches")> _
        Public Property Switch1HighThreshold() As UInt16
            Get
                ' UInt16 at &H52, device address 850.
                Return BitConverter.ToUInt16(Data, eAdr.ID_Sw1HighThres)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_Sw1HighThres, 2)
            End Set
        End Property
        <Category("Switches")> _
        Public Property Switch2LowThreshold() As UInt16
            Get
                ' UInt16 at &H54, device address 852.
                Return BitConverter.ToUInt16(Data, eAdr.ID_Sw2LowThres)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_Sw2LowThres, 2)
            End Set
        End Property

        <Category("Switches")> _
        Public Property Switch2HighThreshold() As UInt16
            Get
                ' UInt16 at &H56, device address 854.
                Return BitConverter.ToUInt16(Data, eAdr.ID_Sw2HighThres)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_Sw2HighThres, 2)
            End Set
        End Property

        <Category("Switches")> _
        Public Property Switch3LowThreshold() As UInt16
            Get
                ' UInt16 at &H58, device address 856.
                Return BitConverter.ToUInt16(Data, eAdr.ID_Sw3LowThres)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_Sw3LowThres, 2)
            End Set
        End Property

        <Category("Switches")> _
        Public Property Switch3HighThreshold() As UInt16
            Get
                ' UInt16 at &H5A, device address 858.
                Return BitConverter.ToUInt16(Data, eAdr.ID_Sw3HighThres)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_Sw3HighThres, 2)
            End Set
        End Property

        <Category("Switches")> _
        Public Property Switch4LowThreshold() As UInt16
            Get
                ' UInt16 at &H5C, device address 860.
                Return BitConverter.ToUInt16(Data, eAdr.ID_Sw4LowThres)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_Sw4LowThres, 2)
            End Set
        End Property

        <Category("Switches")> _
        Public Property Switch4HighThreshold() As UInt16
            Get
                ' UInt16 at &H5E, device address 862, the last mapped field of this block.
                Return BitConverter.ToUInt16(Data, eAdr.ID_Sw4HighThres)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.ID_Sw4HighThres, 2)
            End Set
        End Property
#End Region


#Region "Function"

        Public ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;00768;256;".
                Return String.Format("ERD 0;{0:00000};{1:000};", FlashAddress, Data.Length)
            End Get
        End Property


        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Ceiling(256 / 32) = 8 packets.
                Dim anzPakete As Integer = Math.Ceiling(Data.Length / 32)
                ' The upper bound is anzPakete - 1, giving exactly 8 EWR lines for 256 bytes
                ' and matching GetData.
                Dim writeTexts(anzPakete - 1) As String
                For i = 0 To anzPakete - 1
                    writeTexts(i) = "EWR"
                Next
                Return writeTexts
            End Get
        End Property

        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim anzPakete As Integer = Math.Ceiling(Data.Length / 32)
            Dim writeTexts(anzPakete - 1) As String
            For p = 0 To anzPakete - 1
                ' Line p starts at 768 + 32 * p, so p = 7 gives "0;00992;".
                Dim writeText As String = String.Format("0;{0:00000};", FlashAddress + 32 * p)

                For i = 0 To 31
                    If 32 * p + i >= Data.Length Then Exit For
                    writeText = String.Format("{0}{1:000};", writeText, Data(32 * p + i))
                Next
                writeTexts(p) = writeText
            Next

            ' Unlike DeviceProperties.GetData, there is no trailing "1;0;0;" entry, which keeps
            ' the count at 8 to match WriteCommand.
            Return writeTexts
        End Function

        ''' <summary>Set Data</summary>
        ''' <param name="DataString">Daten</param>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim datasplit = DataString.Split(New Char() {";"c})
                For i = 0 To datasplit.Length - 2
                    ' Bytes are stored from offset 0 in order; with fewer than 256 values, the
                    ' tail keeps its previous contents.
                    Data(i) = Byte.Parse(datasplit(i))
                Next
            Catch ex As System.Exception
                ' Errors are reported and not rethrown, as in the other SetData methods.
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub


#End Region

#Region "Constructor"

        ''' <summary>
        ''' The buffer stays all zeros until SetData runs, so every property reads 0.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region
    End Class

    ''' <summary>
    ''' FDA-Daten des Geräts
    ''' </summary>
    <Serializable()> _
    Public Class DeviceFDAInfo
        Implements IReadProperty, IWriteProperty

#Region "Enums"
        ''' <summary>
        ''' Block at device address 512, 256 bytes long, of which only the first 24 are mapped
        ''' to properties.
        ''' </summary>
        Private Const Address As Integer = &H200

        ''' <summary>
        ''' Three pairs of a 4-byte step count and a 4-byte Int32: update at 0, original pressure at
        ''' 8 and user pressure at &amp;H10, device addresses 512, 520 and 528.
        ''' </summary>
        Private Enum eAdr As Integer
            FDA_UpdateDate = &H0
            FDA_UpdateID = &H4
            FDA_OriginalPressDate = &H8
            FDA_OriginalPressID = &HC
            FDA_UserPressDate = &H10
            FDA_UserPressID = &H14
        End Enum

#End Region

#Region "Fields"

#End Region

#Region "Variable"
        ''' <summary>
        ''' The 232 unmapped bytes pass unchanged from SetData to GetData.
        ''' </summary>
        Private Data As Byte() = New Byte(255) {}

#End Region


#Region "Properties"
        ''' <summary>Datum der Firmware-Änderung</summary>
        <Category("Firmware")> _
        Public Property UpdateDate() As DateTime
            Get
                ' Same 5-second encoding, epoch and all-ones rule as DeviceProperties.FDADate;
                ' the other two dates in this block follow it as well.
                Dim sekunden As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_UpdateDate)
                If sekunden = &HFFFFFFFFUI Then sekunden = 0
                Return (New Date(630822816000000000)).AddSeconds(CLng(sekunden) * 5)
            End Get
            Set(ByVal value As DateTime)
                ' Same rounding and overflow rules as the FDADate setter.
                Array.Copy(BitConverter.GetBytes(Convert.ToUInt32(DateAndTime.DateDiff(DateInterval.Second, New Date(630822816000000000), value) / 5)), 0, Data, eAdr.FDA_UpdateDate, 4)
            End Set
        End Property

        <Category("Firmware")> _
        Public Property UpdateID() As Integer
            Get
                ' Four bytes at offset 4, device address 516, read as a signed Int32.
                Return BitConverter.ToInt32(Data, eAdr.FDA_UpdateID)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.FDA_UpdateID, 4)
            End Set
        End Property

        ''' <summary>Datum des letzten Drucksensorabgleichs</summary>
        <Category("Original")> _
        Public Property OriginalPressureAdjustDate() As DateTime
            Get
                ' Offset 8, device address 520, using the same decoding as UpdateDate.
                Dim sekunden As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_OriginalPressDate)
                If sekunden = &HFFFFFFFFUI Then sekunden = 0
                Return (New Date(630822816000000000)).AddSeconds(CLng(sekunden) * 5)
            End Get
            Set(ByVal value As DateTime)
                ' A value 12 seconds after the epoch gives 2.4 steps, rounded to 2, so it reads
                ' back 10 seconds after the epoch.
                Array.Copy(BitConverter.GetBytes(Convert.ToUInt32(DateAndTime.DateDiff(DateInterval.Second, New Date(630822816000000000), value) / 5)), 0, Data, eAdr.FDA_OriginalPressDate, 4)
            End Set
        End Property

        <Category("Original")> _
        Public Property OriginalPressureAdjustID() As Integer
            Get
                ' Signed Int32 at &HC, device address 524.
                Return BitConverter.ToInt32(Data, eAdr.FDA_OriginalPressID)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.FDA_OriginalPressID, 4)
            End Set
        End Property

        ''' <summary>Datum des letzten Drucksensorabgleichs</summary>
        <Category("User")> _
        Public Property PressureAdjustDate() As DateTime
            Get
                ' Offset &H10, device address 528.
                Dim sekunden As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_UserPressDate)
                If sekunden = &HFFFFFFFFUI Then sekunden = 0
                Return (New Date(630822816000000000)).AddSeconds(CLng(sekunden) * 5)
            End Get
            Set(ByVal value As DateTime)
                ' A date before the epoch gives a negative quotient, and Convert.ToUInt32 throws
                ' OverflowException.
                Array.Copy(BitConverter.GetBytes(Convert.ToUInt32(DateAndTime.DateDiff(DateInterval.Second, New Date(630822816000000000), value) / 5)), 0, Data, eAdr.FDA_UserPressDate, 4)
            End Set
        End Property

        <Category("User")> _
        Public Property PressureAdjustID() As Integer
            Get
                ' Signed Int32 at &H14, device address 532, the last mapped field.
                Return BitConverter.ToInt32(Data, eAdr.FDA_UserPressID)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.FDA_UserPressID, 4)
            End Set
        End Property


#End Region


#Region "Function"

        Public ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;00512;256;".
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property


        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Dim anzPakete As Integer = Math.Ceiling(Data.Length / 32)
                ' Eight EWR entries for 256 bytes, with no TST entry.
                Dim writeTexts(anzPakete - 1) As String
                For i = 0 To anzPakete - 1
                    writeTexts(i) = "EWR"
                Next
                Return writeTexts
            End Get
        End Property

        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim anzPakete As Integer = Math.Ceiling(Data.Length / 32)
            Dim writeTexts(anzPakete - 1) As String
            For p = 0 To anzPakete - 1
                ' p = 1 gives "0;00544;".
                Dim writeText As String = String.Format("0;{0:00000};", Address + 32 * p)

                For i = 0 To 31
                    If 32 * p + i >= Data.Length Then Exit For
                    writeText = String.Format("{0}{1:000};", writeText, Data(32 * p + i))
                Next
                writeTexts(p) = writeText
            Next

            ' Eight lines, paired by index with WriteCommand's eight EWR entries.
            Return writeTexts
        End Function

        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim datasplit = DataString.Split(New Char() {";"c})
                For i = 0 To datasplit.Length - 2
                    ' The values are stored from offset 0, so reply value k lands at device
                    ' address 512 + k.
                    Data(i) = Byte.Parse(datasplit(i))
                Next
            Catch ex As System.Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub


#End Region

#Region "Constructor"

        ''' <summary>
        ''' The buffer starts zeroed, so each date reads as the epoch itself and each ID as 0.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region
    End Class

    ''' <summary>
    '''Class for device Abgleich
    ''' </summary>
    Public Class DeviceDACAdjust
        Implements IReadProperty, IWriteProperty

#Region "Enums"
        ''' <summary>
        ''' Block at device address 256, 138 bytes long because of New Byte(137), so it ends at
        ''' 393, below the FDA block at 512.
        ''' </summary>
        Private Const Address As Integer = &H100

        ''' <summary>
        ''' Each output owns 20 bytes: ten UInt16 words, a gain and an offset for each of the
        ''' five output ranges.
        ''' </summary>
        Private Enum eAdr As Integer
            ''' <summary>
            ''' Out1 at 0, Out2 at 20, Out3 at 40 and Out4 at 60; the four blocks total 80 bytes and
            ''' reach &amp;H50.
            ''' </summary>
            DAC_Out1 = &H0
            DAC_Out2 = &H14
            DAC_Out3 = &H28
            DAC_Out4 = &H3C

            ''' <summary>
            ''' The bytes from offset 80 to 137 have no properties and pass unchanged from SetData
            ''' to GetData.
            ''' </summary>
            DAC_Reserve1 = &H50
        End Enum

        ''' <summary>
        ''' Offsets within one output's 20-byte block. Out3_10V_Offset is &amp;H28 + &amp;HA =
        ''' 50, device address 306.
        ''' </summary>
        Private Enum eAdr2 As Integer
            ''' <summary>
            ''' The pairs are in the order 1V, 5V, 10V, 20mA and 4-20mA, so the pair at index k has
            ''' its gain at 4 * k and its offset at 4 * k + 2; for 20mA, k = 3 gives &amp;HC and
            ''' &amp;HE.
            ''' </summary>
            DAC_1V_Gain = &H0
            DAC_1V_Offset = &H2
            DAC_5V_Gain = &H4
            DAC_5V_Offset = &H6
            DAC_10V_Gain = &H8
            DAC_10V_Offset = &HA
            DAC_20mA_Gain = &HC
            DAC_20mA_Offset = &HE
            DAC_420mA_Gain = &H10
            DAC_420mA_Offset = &H12
        End Enum

#End Region

#Region "Fields"

#End Region

#Region "Variable"
        ''' <summary>
        ''' New Byte(137) makes 138 bytes; GetData and ReadCommand both take their size from this
        ''' array.
        ''' </summary>
        Private Data As Byte() = New Byte(137) {}

#End Region


#Region "Properties"

        <Category("DAC1")> _
        Public Property Out1_1V_Gain() As UInt16
            Get
                ' Offset 0, device address 256.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out1 + eAdr2.DAC_1V_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out1 + eAdr2.DAC_1V_Gain, 2)
            End Set
        End Property


        <Category("DAC1")> _
        Public Property Out1_1V_Offset() As UInt16
            Get
                ' Offset 2, device address 258.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out1 + eAdr2.DAC_1V_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out1 + eAdr2.DAC_1V_Offset, 2)
            End Set
        End Property


        <Category("DAC1")> _
        Public Property Out1_5V_Gain() As UInt16
            Get
                ' Offset 4, device address 260.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out1 + eAdr2.DAC_5V_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out1 + eAdr2.DAC_5V_Gain, 2)
            End Set
        End Property


        <Category("DAC1")> _
        Public Property Out1_5V_Offset() As UInt16
            Get
                ' Offset 6, device address 262.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out1 + eAdr2.DAC_5V_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out1 + eAdr2.DAC_5V_Offset, 2)
            End Set
        End Property


        <Category("DAC1")> _
        Public Property Out1_10V_Gain() As UInt16
            Get
                ' Offset 8, device address 264.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out1 + eAdr2.DAC_10V_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out1 + eAdr2.DAC_10V_Gain, 2)
            End Set
        End Property


        <Category("DAC1")> _
        Public Property Out1_10V_Offset() As UInt16
            Get
                ' Offset 10, device address 266.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out1 + eAdr2.DAC_10V_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out1 + eAdr2.DAC_10V_Offset, 2)
            End Set
        End Property


        <Category("DAC1")> _
        Public Property Out1_20mA_Gain() As UInt16
            Get
                ' Offset 12, device address 268.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out1 + eAdr2.DAC_20mA_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out1 + eAdr2.DAC_20mA_Gain, 2)
            End Set
        End Property


        <Category("DAC1")> _
        Public Property Out1_20mA_Offset() As UInt16
            Get
                ' Offset 14, device address 270.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out1 + eAdr2.DAC_20mA_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out1 + eAdr2.DAC_20mA_Offset, 2)
            End Set
        End Property


        <Category("DAC1")> _
        Public Property Out1_420mA_Gain() As UInt16
            Get
                ' Offset 16, device address 272.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out1 + eAdr2.DAC_420mA_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out1 + eAdr2.DAC_420mA_Gain, 2)
            End Set
        End Property


        <Category("DAC1")> _
        Public Property Out1_420mA_Offset() As UInt16
            Get
                ' Offset 18, device address 274, the last word of output 1's block.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out1 + eAdr2.DAC_420mA_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out1 + eAdr2.DAC_420mA_Offset, 2)
            End Set
        End Property


        <Category("DAC2")> _
        Public Property Out2_1V_Gain() As UInt16
            Get
                ' Offset 20, device address 276.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out2 + eAdr2.DAC_1V_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out2 + eAdr2.DAC_1V_Gain, 2)
            End Set
        End Property


        <Category("DAC2")> _
        Public Property Out2_1V_Offset() As UInt16
            Get
                ' Offset 22, device address 278.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out2 + eAdr2.DAC_1V_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out2 + eAdr2.DAC_1V_Offset, 2)
            End Set
        End Property


        <Category("DAC2")> _
        Public Property Out2_5V_Gain() As UInt16
            Get
                ' Offset 24, device address 280.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out2 + eAdr2.DAC_5V_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out2 + eAdr2.DAC_5V_Gain, 2)
            End Set
        End Property


        <Category("DAC2")> _
        Public Property Out2_5V_Offset() As UInt16
            Get
                ' Offset 26, device address 282.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out2 + eAdr2.DAC_5V_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out2 + eAdr2.DAC_5V_Offset, 2)
            End Set
        End Property


        <Category("DAC2")> _
        Public Property Out2_10V_Gain() As UInt16
            Get
                ' Offset 28, device address 284.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out2 + eAdr2.DAC_10V_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out2 + eAdr2.DAC_10V_Gain, 2)
            End Set
        End Property


        <Category("DAC2")> _
        Public Property Out2_10V_Offset() As UInt16
            Get
                ' Offset 30, device address 286.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out2 + eAdr2.DAC_10V_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out2 + eAdr2.DAC_10V_Offset, 2)
            End Set
        End Property


        <Category("DAC2")> _
        Public Property Out2_20mA_Gain() As UInt16
            Get
                ' Offset 32, device address 288.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out2 + eAdr2.DAC_20mA_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out2 + eAdr2.DAC_20mA_Gain, 2)
            End Set
        End Property


        <Category("DAC2")> _
        Public Property Out2_20mA_Offset() As UInt16
            Get
                ' Offset 34, device address 290.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out2 + eAdr2.DAC_20mA_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out2 + eAdr2.DAC_20mA_Offset, 2)
            End Set
        End Property


        <Category("DAC2")> _
        Public Property Out2_420mA_Gain() As UInt16
            Get
                ' Offset 36, device address 292.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out2 + eAdr2.DAC_420mA_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out2 + eAdr2.DAC_420mA_Gain, 2)
            End Set
        End Property


        <Category("DAC2")> _
        Public Property Out2_420mA_Offset() As UInt16
            Get
                ' Offset 38, device address 294.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out2 + eAdr2.DAC_420mA_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out2 + eAdr2.DAC_420mA_Offset, 2)
            End Set
        End Property


        <Category("DAC3")> _
        Public Property Out3_1V_Gain() As UInt16
            Get
                ' Offset 40, device address 296.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out3 + eAdr2.DAC_1V_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out3 + eAdr2.DAC_1V_Gain, 2)
            End Set
        End Property


        <Category("DAC3")> _
        Public Property Out3_1V_Offset() As UInt16
            Get
                ' Offset 42, device address 298.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out3 + eAdr2.DAC_1V_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out3 + eAdr2.DAC_1V_Offset, 2)
            End Set
        End Property


        <Category("DAC3")> _
        Public Property Out3_5V_Gain() As UInt16
            Get
                ' Offset 44, device address 300.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out3 + eAdr2.DAC_5V_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out3 + eAdr2.DAC_5V_Gain, 2)
            End Set
        End Property


        <Category("DAC3")> _
        Public Property Out3_5V_Offset() As UInt16
            Get
                ' Offset 46, device address 302.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out3 + eAdr2.DAC_5V_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out3 + eAdr2.DAC_5V_Offset, 2)
            End Set
        End Property


        <Category("DAC3")> _
        Public Property Out3_10V_Gain() As UInt16
            Get
                ' Offset 48, device address 304.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out3 + eAdr2.DAC_10V_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out3 + eAdr2.DAC_10V_Gain, 2)
            End Set
        End Property


        <Category("DAC3")> _
        Public Property Out3_10V_Offset() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out3 + eAdr2.DAC_10V_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out3 + eAdr2.DAC_10V_Offset, 2)
            End Set
        End Property


        <Category("DAC3")> _
        Public Property Out3_20mA_Gain() As UInt16
            Get
                ' Offset 52, device address 308.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out3 + eAdr2.DAC_20mA_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out3 + eAdr2.DAC_20mA_Gain, 2)
            End Set
        End Property


        <Category("DAC3")> _
        Public Property Out3_20mA_Offset() As UInt16
            Get
                ' Offset 54, device address 310.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out3 + eAdr2.DAC_20mA_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out3 + eAdr2.DAC_20mA_Offset, 2)
            End Set
        End Property


        <Category("DAC3")> _
        Public Property Out3_420mA_Gain() As UInt16
            Get
                ' Offset 56, device address 312.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out3 + eAdr2.DAC_420mA_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out3 + eAdr2.DAC_420mA_Gain, 2)
            End Set
        End Property


        <Category("DAC3")> _
        Public Property Out3_420mA_Offset() As UInt16
            Get
                ' Offset 58, device address 314.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out3 + eAdr2.DAC_420mA_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out3 + eAdr2.DAC_420mA_Offset, 2)
            End Set
        End Property


        <Category("DAC4")> _
        Public Property Out4_1V_Gain() As UInt16
            Get
                ' Offset 60, device address 316.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out4 + eAdr2.DAC_1V_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out4 + eAdr2.DAC_1V_Gain, 2)
            End Set
        End Property


        <Category("DAC4")> _
        Public Property Out4_1V_Offset() As UInt16
            Get
                ' Offset 62, device address 318.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out4 + eAdr2.DAC_1V_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out4 + eAdr2.DAC_1V_Offset, 2)
            End Set
        End Property


        <Category("DAC4")> _
        Public Property Out4_5V_Gain() As UInt16
            Get
                ' Offset 64, device address 320.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out4 + eAdr2.DAC_5V_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out4 + eAdr2.DAC_5V_Gain, 2)
            End Set
        End Property


        <Category("DAC4")> _
        Public Property Out4_5V_Offset() As UInt16
            Get
                ' Offset 66, device address 322.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out4 + eAdr2.DAC_5V_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out4 + eAdr2.DAC_5V_Offset, 2)
            End Set
        End Property


        <Category("DAC4")> _
        Public Property Out4_10V_Gain() As UInt16
            Get
                ' Offset 68, device address 324.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out4 + eAdr2.DAC_10V_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out4 + eAdr2.DAC_10V_Gain, 2)
            End Set
        End Property


        <Category("DAC4")> _
        Public Property Out4_10V_Offset() As UInt16
            Get
                ' Offset 70, device address 326.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out4 + eAdr2.DAC_10V_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out4 + eAdr2.DAC_10V_Offset, 2)
            End Set
        End Property


        <Category("DAC4")> _
        Public Property Out4_20mA_Gain() As UInt16
            Get
                ' Offset 72, device address 328.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out4 + eAdr2.DAC_20mA_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out4 + eAdr2.DAC_20mA_Gain, 2)
            End Set
        End Property


        <Category("DAC4")> _
        Public Property Out4_20mA_Offset() As UInt16
            Get
                ' Offset 74, device address 330.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out4 + eAdr2.DAC_20mA_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out4 + eAdr2.DAC_20mA_Offset, 2)
            End Set
        End Property


        <Category("DAC4")> _
        Public Property Out4_420mA_Gain() As UInt16
            Get
                ' Offset 76, device address 332.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out4 + eAdr2.DAC_420mA_Gain)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out4 + eAdr2.DAC_420mA_Gain, 2)
            End Set
        End Property


        <Category("DAC4")> _
        Public Property Out4_420mA_Offset() As UInt16
            Get
                ' Offset 78, device address 334, the last mapped word.
                Return BitConverter.ToUInt16(Data, eAdr.DAC_Out4 + eAdr2.DAC_420mA_Offset)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.DAC_Out4 + eAdr2.DAC_420mA_Offset, 2)
            End Set
        End Property

#End Region

#Region "Function"

        Public ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;00256;138;".
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property


        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Ceiling(138 / 32) = 5 EWR entries, with no TST entry.
                Dim anzPakete As Integer = Math.Ceiling(Data.Length / 32)
                Dim writeTexts(anzPakete - 1) As String
                For i = 0 To anzPakete - 1
                    writeTexts(i) = "EWR"
                Next
                Return writeTexts
            End Get
        End Property

        Public Function GetData() As String() Implements IWriteProperty.GetData
            ' 138 bytes give Ceiling(138 / 32) = 5 lines, and the last holds 10 bytes.
            Dim anzPakete As Integer = Math.Ceiling(Data.Length / 32)
            Dim writeTexts(anzPakete - 1) As String
            For p = 0 To anzPakete - 1
                ' p = 4 gives "0;00384;".
                Dim writeText As String = String.Format("0;{0:00000};", Address + 32 * p)

                For i = 0 To 31
                    ' In the last packet, index 128 + 10 = 138 reaches Data.Length, so that line
                    ' carries 10 bytes.
                    If 32 * p + i >= Data.Length Then Exit For
                    writeText = String.Format("{0}{1:000};", writeText, Data(32 * p + i))
                Next
                writeTexts(p) = writeText
            Next

            Return writeTexts
        End Function

        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim datasplit = DataString.Split(New Char() {";"c})
                For i = 0 To datasplit.Length - 2
                    ' A reply with more than 138 values runs past the buffer and throws, which is
                    ' reported in the Catch.
                    Data(i) = Byte.Parse(datasplit(i))
                Next
            Catch ex As System.Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

#End Region

#Region "Constructor"

        ''' <summary>
        ''' All calibration words read 0 until SetData runs.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region
    End Class

    ''' <summary>
    ''' Class for change Language.
    ''' </summary>
    Public Class LanguageData
        Implements IWriteProperty

#Region "Properites"

        <Category("Info")> _
        Public Property Version() As String
            Get
                ' Kept only in this object; GetData does not write it.
                Return _Version
            End Get
            Set(ByVal value As String)
                _Version = value
            End Set
        End Property
        Private _Version As String

        <Category("Info")> _
        Public Property Device() As String
            Get
                ' Kept only in this object; GetData does not write it.
                Return _Device
            End Get
            Set(ByVal value As String)
                _Device = value
            End Set
        End Property
        Private _Device As String

        <Category("Info")> _
        Public Property Language() As String
            Get
                ' GetData writes this name as the first line, at device address 2048.
                Return _Language
            End Get
            Set(ByVal value As String)
                _Language = value
            End Set
        End Property
        Private _Language As String

        <Category("Data")> _
        Public Property Text_32Chars() As String()
            Get
                ' Entry k becomes the line at &H820 + 32 * k in GetData.
                Return _Text_32Chars
            End Get
            Set(ByVal value As String())
                _Text_32Chars = value
            End Set
        End Property
        Private _Text_32Chars As String()

        <Category("Data")> _
        Public Property Text_16Chars() As String()
            Get
                ' Entry k becomes the line at &H1000 + 16 * k.
                Return _Text_16Chars
            End Get
            Set(ByVal value As String())
                _Text_16Chars = value
            End Set
        End Property
        Private _Text_16Chars As String()

        <Category("Data")> _
        Public Property Text_8Char() As String()
            Get
                ' Entry k becomes the line at &H1C00 + 8 * k.
                Return _Text_8Char
            End Get
            Set(ByVal value As String())
                _Text_8Char = value
            End Set
        End Property
        Private _Text_8Char As String()

#End Region

#Region "Functions"
        ''' <summary>
        ''' The three arrays start as Nothing, so they must be set before WriteCommand or GetData is
        ''' used.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Gives one EWR per GetData line: the name line plus one per text. If any of the three
        ''' arrays is Nothing, this throws.
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' With all three arrays empty only the name line remains, so this is 1.
                Dim anzPakete As Integer = 1 + Text_32Chars.Length + Text_16Chars.Length + Text_8Char.Length
                ' One EWR per GetData line, in the same order.
                Dim writeTexts(anzPakete - 1) As String
                For i = 0 To anzPakete - 1
                    writeTexts(i) = "EWR"
                Next
                Return writeTexts
            End Get
        End Property

        Public Function GetData() As String() Implements IWriteProperty.GetData
            ' Lines are collected in order: the name, then the 32-, 16- and 8-character texts.
            Dim data As New List(Of String)
            ' Encoding.Default is the machine's ANSI code page. The same text can give
            ' different bytes on differently configured PCs, and characters outside that code
            ' page are not kept as typed.
            Dim textEncoding As Encoding = Encoding.Default

            ' Language name
            Dim actLanguageString As String = Me.Language.PadRight(32, ControlChars.NullChar)
            ' The language name takes 32 bytes at 2048 (&H800), just before the first text
            ' slot at &H820. It is padded with nulls but, unlike the texts, not trimmed.
            Dim actWriteString As String = String.Format("0;{0:00000};", 2048)
            ' In a single-byte code page this gives 32 values; if Language is Nothing, the
            ' PadRight above throws before any line is built.
            For Each bData In textEncoding.GetBytes(actLanguageString)
                actWriteString = String.Format("{0}{1:000};", actWriteString, bData)
            Next
            ' The name line is always entry 0, paired with the first EWR of WriteCommand.
            data.Add(actWriteString)

            'Strng with 32 Chars
            Dim address As Integer = &H820
            ' 32-character texts fill slots from &H820 (2080). Sixty-three slots fit before
            ' the 16-character area at &H1000 (4096).
            For Each strData In Text_32Chars
                ' Text is trimmed, then null-padded to the slot width. PadRight never
                ' shortens, so a longer text, or a character that encodes to more than one
                ' byte, makes the line longer than its slot and it runs into the next one. A
                ' Nothing entry throws.
                Dim str As String = strData.Trim.PadRight(32, ControlChars.NullChar)
                ' The third entry, index 2, goes to &H820 + 64 = &H860 (2144).
                actWriteString = String.Format("0;{0:00000};", address)

                For Each bData In textEncoding.GetBytes(str)
                    actWriteString = String.Format("{0}{1:000};", actWriteString, bData)
                Next
                data.Add(actWriteString)
                ' Each step advances by the slot width, independent of how many bytes the text
                ' produced.
                address += 32
            Next

            'Strng with 16 Chars
            address = &H1000
            ' 16-character texts start at &H1000. There are 192 slots before &H1C00.
            For Each strData In Text_16Chars
                ' "Alarm" becomes "Alarm" followed by eleven nulls.
                Dim str As String = strData.Trim.PadRight(16, ControlChars.NullChar)
                actWriteString = String.Format("0;{0:00000};", address)

                For Each bData In textEncoding.GetBytes(str)
                    actWriteString = String.Format("{0}{1:000};", actWriteString, bData)
                Next
                data.Add(actWriteString)
                ' After k entries the address is &H1000 + 16 * k, so entry 5 starts at 4176.
                address += 16
            Next

            'Strng with 8 Chars
            address = &H1C00
            ' 8-character texts start at &H1C00 (7168) and sit eight bytes apart.
            For Each strData In Text_8Char
                ' "On" becomes "On" followed by six nulls.
                Dim str As String = strData.Trim.PadRight(8, ControlChars.NullChar)
                actWriteString = String.Format("0;{0:00000};", address)

                For Each bData In textEncoding.GetBytes(str)
                    actWriteString = String.Format("{0}{1:000};", actWriteString, bData)
                Next
                data.Add(actWriteString)
                ' Entry 3 starts at 7168 + 24 = 7192.
                address += 8
            Next

            ' The entry count here equals the anzPakete computed in WriteCommand.
            Return data.ToArray
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Gerätedaten des MFG
    ''' </summary>
    Public Class DeviceMFG
        Implements IReadProperty, IWriteProperty

        ''' <summary>
        ''' WriteMode in this class returns only WRITE_ALL.
        ''' </summary>
        Public Enum eWriteMode As Integer
            WRITE_FILE_RELEVANT = 0
            WRITE_ALL = 1
            WRITE_SERIALNUMBER = 2
        End Enum

#Region "Enums"
        ''' <summary>
        ''' This block starts at device address 0 and is 256 bytes long.
        ''' </summary>
        Private Const Address As Integer = &H0

        ''' <summary>
        ''' Offsets equal device addresses because this block starts at 0. MFG_Name runs 12 bytes
        ''' from &amp;H6 to &amp;H11, just before the sensor type at &amp;H12.
        ''' </summary>
        Private Enum eAdr As Integer
            MFG_Bits1 = &H0
            MFG_ID = &H2
            MFG_Device = &H4
            MFG_Name = &H6
            MFG_PressSensorTyp = &H12
            MFG_HWVersion = &H14
            ''' <summary>
            ''' ProdDate keeps a 4-byte step count at &amp;H16 to &amp;H19, followed by ProdID at
            ''' &amp;H1A.
            ''' </summary>
            MFG_ProdDate = &H16
            MFG_ProdID = &H1A
            ''' <summary>
            ''' SerialNumber covers the ten bytes &amp;H1C to &amp;H25.
            ''' </summary>
            MFG_SerialNr = &H1C
            MFG_Reservere1 = &H26
        End Enum

        ''' <summary>
        ''' FrontProbe is bit 0 of byte 0.
        ''' </summary>
        Private Enum MFG1Bits As Integer
            FrontProbe = &H1
        End Enum

        ''' <summary>
        ''' PressSensorTyp stores the code as one byte; a stored 4 reads as LDR_250Pa and 8 as
        ''' HCLA_250Pa.
        ''' </summary>
        Public Enum CRPPressureSensorType As Integer
            LDR_10Pa = 0
            LDR_25Pa = 1
            LDR_50Pa = 2
            LDR_100Pa = 3
            LDR_250Pa = 4
            LDR_500Pa = 5
            HCLA_50Pa = 6
            HCLA_100Pa = 7
            HCLA_250Pa = 8
        End Enum

#End Region

#Region "Variable"
        ''' <summary>
        ''' 256 bytes, of which the mapped fields end at &amp;H25; the rest pass through SetData and
        ''' GetData unchanged.
        ''' </summary>
        Private Data As Byte() = New Byte(255) {}

#End Region

#Region "Properties"
        <Category("Write-Settings"), XmlIgnore()> _
        Public ReadOnly Property WriteMode() As eWriteMode
            Get
                ' Always WRITE_ALL; the other eWriteMode values are never returned here.
                Return eWriteMode.WRITE_ALL
            End Get
        End Property

        <Category("MFG-Bits")> _
        Public Property FrontProbe() As Boolean
            Get
                ' Bit 0 of byte 0; other bits of that byte do not affect the result.
                Return (Data(eAdr.MFG_Bits1) And MFG1Bits.FrontProbe) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) Or MFG1Bits.FrontProbe
                Else
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) And (Not MFG1Bits.FrontProbe)
                End If
            End Set
        End Property

        <Category("MFG")> _
        Public Property IDChar() As Char
            Get
                ' Chr and Asc map through the system ANSI code page, so byte values above 127
                ' depend on the machine's settings.
                Return Chr(Data(eAdr.MFG_ID))
            End Get
            Set(ByVal value As Char)
                ' The character is stored as its code, so 'A' becomes 65.
                Data(eAdr.MFG_ID) = Asc(value)
            End Set
        End Property

        <Category("MFG")> _
        Public Property DeviceType() As Byte
            Get
                ' Raw byte at offset 4, with no enumeration.
                Return Data(eAdr.MFG_Device)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.MFG_Device) = value
            End Set
        End Property

        <Category("MFG")> _
        Public Property DeviceName() As String
            Get
                ' ASCIIEncoding maps one character to one byte, so unlike the UTF-8 fields the
                ' 12-byte width is exact. Non-ASCII characters are stored as '?'.
                Return New ASCIIEncoding().GetString(Data, eAdr.MFG_Name, 12).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(12)
                Call New ASCIIEncoding().GetBytes(value, 0, 12, Data, eAdr.MFG_Name)
            End Set
        End Property

        <Category("MFG")> _
        Public Property PressSensorTyp() As CRPPressureSensorType
            Get
                ' The byte widens to the enumeration with no range check, so a stored 9 reads as
                ' 9.
                Dim ret As CRPPressureSensorType = Data(eAdr.MFG_PressSensorTyp)

                Return ret
            End Get
            Set(ByVal value As CRPPressureSensorType)
                ' Only the byte at &H12 is written; &H13 keeps its loaded value.
                Data(eAdr.MFG_PressSensorTyp) = value
            End Set
        End Property

        <Category("MFG")> _
        Public Property HWVersion() As Byte
            Get
                ' Raw byte at &H14.
                Return Data(eAdr.MFG_HWVersion)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.MFG_HWVersion) = value
            End Set
        End Property

        <Category("MFG")> _
        Public Property ProdDate() As DateTime
            Get
                ' The step count is four bytes at &H16, low byte first.
                Dim sekunden As UInt32 = BitConverter.ToUInt32(Data, eAdr.MFG_ProdDate)
                If sekunden = &HFFFFFFFFUI Then sekunden = 0
                ' Same 5-second steps as the FDA dates but from a different, later tick-count
                ' epoch. Values from the two kinds of field are not interchangeable.
                Return (New Date(633032064000000000)).AddSeconds(CLng(sekunden) * 5)
            End Get
            Set(ByVal value As DateTime)
                ' Rounds to the nearest 5-second step; a date before this epoch throws
                ' OverflowException.
                Array.Copy(BitConverter.GetBytes(Convert.ToUInt32(DateAndTime.DateDiff(DateInterval.Second, New Date(633032064000000000), value) / 5)), 0, Data, eAdr.MFG_ProdDate, 4)
            End Set
        End Property

        <Category("MFG")> _
        Public Property ProdID() As Byte
            Get
                ' One byte at &H1A, so ProdID ranges from 0 to 255.
                Return Data(eAdr.MFG_ProdID)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.MFG_ProdID) = value
            End Set
        End Property

        <Category("MFG")> _
        Public ReadOnly Property ProdIDString() As String
            Get
                ' Gives the seconds since the production epoch, always a multiple of 5, padded
                ' to ten digits. ProdID 7 with a stored step count of 1000 gives
                ' "7-0000005000".
                Return ProdID & "-" & Format(DateAndTime.DateDiff(DateInterval.Second, New Date(633032064000000000), ProdDate), "0000000000")
            End Get
        End Property

        ''' <summary>Seriennummer</summary>
        <Category("MFG")> _
        Public Property SerialNumber() As String
            Get
                ' Trim removes surrounding spaces but not the leading zeros the setter adds.
                Return New ASCIIEncoding().GetString(Data, eAdr.MFG_SerialNr, 10).Trim
            End Get
            Set(ByVal value As String)
                ' Left-padded with zeros to ten characters, so "1234" becomes "0000001234".
                ' Longer text keeps only its first ten characters.
                value = value.PadLeft(10, "0"c)
                ' Call is needed because a statement cannot begin with a New expression.
                Call New ASCIIEncoding().GetBytes(value, 0, 10, Data, eAdr.MFG_SerialNr)
            End Set
        End Property

#End Region


#Region "Functions"

        Public ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;00000;256;".
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property


        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Ceiling(256 / 32) = 8 EWR entries, with no TST entry.
                Dim anzPakete As Integer = Math.Ceiling(Data.Length / 32)
                Dim writeTexts(anzPakete - 1) As String
                For i = 0 To anzPakete - 1
                    writeTexts(i) = "EWR"
                Next
                Return writeTexts
            End Get
        End Property

        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim anzPakete As Integer = Math.Ceiling(Data.Length / 32)
            Dim writeTexts(anzPakete - 1) As String
            For p = 0 To anzPakete - 1
                ' p = 7 gives "0;00224;".
                Dim writeText As String = String.Format("0;{0:00000};", Address + 32 * p)

                For i = 0 To 31
                    If 32 * p + i >= Data.Length Then Exit For
                    writeText = String.Format("{0}{1:000};", writeText, Data(32 * p + i))
                Next
                writeTexts(p) = writeText
            Next

            ' Eight lines, matching WriteCommand's eight EWR entries.
            Return writeTexts
        End Function

        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim datasplit = DataString.Split(New Char() {";"c})
                For i = 0 To datasplit.Length - 2
                    ' Reply value k lands at device address k, since this block starts at 0.
                    Data(i) = Byte.Parse(datasplit(i))
                Next
            Catch ex As System.Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub


#End Region

#Region "Constructor"

        Public Sub New()
            ' Through the setter this stores "00????????".
            SerialNumber = "????????"
            ' Twelve spaces read back as an empty name, because the getter trims.
            DeviceName = Space(12)
        End Sub

#End Region
    End Class

    ''' <summary>
    ''' Class for device test.
    ''' </summary>
    <Description("Test")> _
    Public Class DeviceTest
        Implements ITestCommand


        ''' <summary>
        ''' Members without a value count on from the one before: GetOpticalSwitchState to
        ''' StartStopCalibration are 2 to 6, StoreFactorySettings to EraseEeprom 16 to 18,
        ''' SetValves to SetLEDs 22 to 24, and TestSwitchThreshold to TestSwitches 51 to 53.
        ''' Inserting a member shifts every number after it.
        ''' </summary>
        Public Enum eTest As Integer
            ''' <summary>Führt ein Reset aus.</summary>
            Reset = 1
            ''' <summary>Abfrage der Lichtschranke</summary>
            GetOpticalSwitchState
            ''' <summary>Abfrage Uart3</summary>
            GetUart3State
            ''' <summary>Lichtschranke testen.</summary>
            TestOpticalSwitch
            ''' <summary>Startet die automatische Verdampfung</summary>
            StartStopMaintenance
            ''' <summary>Startet die automatische Kalibrierung</summary>
            StartStopCalibration
            ''' <summary>Führt ein Reset in das Bootsystem aus.</summary>
            BootPGM = 10
            ''' <summary>Schreibschutz aktivieren.</summary>
            EnableWriteProtection = 15
            ''' <summary>Sichert werkseitige Drucksensorabgleich.</summary>
            StoreFactorySettings
            ''' <summary>Stellt werkseitige Drucksensorabgleich wieder her.</summary>
            RestoreFactorySettings
            ''' <summary>Lösch EEProm</summary>
            EraseEeprom
            ''' <summary>Setzt die Relais.</summary>
            SetRelays = 21
            ''' <summary>Setzte die Ventile für Kalibierung und Nullpunktneu.</summary>
            SetValves
            ''' <summary>Abruf der Ventile für Kalibierung und Nullpunktneu.</summary>
            GetValves
            ''' <summary>Leds einschalten.</summary>
            SetLEDs
            ''' <summary>Bestimmt Liveswerte.</summary>
            GetMeasurand = 31
            ''' <summary>Schreibe TestData in ExtFlash.</summary>
            SetFlashDataFloat = 32
            ''' <summary>Schreibe TestData in ExtFlash.</summary>
            SetFlashDataUInt = 33
            ''' <summary>Setzte DAC-Ausgang oder LCD-Ausgang auf Festwert.</summary>
            SetFixValue = 34
            ''' <summary>Setzt DAC-Ausganng 1.</summary>
            SetDACOutput1 = 41
            ''' <summary>Setzt DAC-Ausganng 2.</summary>
            SetDACOutput2 = 42
            ''' <summary>Setzt DAC-Ausganng 3.</summary>
            SetDACOutput3 = 43
            ''' <summary>Setzt DAC-Ausganng 4.</summary>
            SetDACOutput4 = 44
            ''' <summary>Verstärkung einstellen.</summary>
            GainAdjust = 45
            ''' <summary>Offset einstellen.</summary>
            OffsetAdjust = 46
            ''' <summary>
            ''' ResetAdjust is 47, directly after OffsetAdjust; TestDelay gives it the default 400.
            ''' </summary>
            ResetAdjust = 47
            ''' <summary>Sperre Lichtschrank während der Einstellung.</summary>
            BlockSwitch = 50
            ''' <summary>Teste den momentanen Schwellwert der AmbiLight-Sensor.</summary>
            TestSwitchThreshold
            ''' <summary>Setze Schwellwet Ambient-Light-Sensor.</summary>
            SetSwitchThreshold
            ''' <summary>Teste Ambient-Light-Sensor.</summary>
            TestSwitches

        End Enum

        ''' <summary>
        ''' Friend, so other code in the assembly can set it directly; Test and TestNumber both read
        ''' it.
        ''' </summary>
        Friend m_TestNumber As eTest

#Region "Properties"

        ''' <summary>
        ''' Free-form text carried with the test; nothing in this class parses it.
        ''' </summary>
        Private m_Parameter As String
        ''' <summary>
        ''' Set through Result; this class never fills it itself.
        ''' </summary>
        Private m_TestResult As String()

        ''' <summary>
        ''' Every test not listed, including numbers outside eTest, gets 400. A new slow test
        ''' needs its own branch here.
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property TestDelay() As Integer Implements ITestCommand.TestDelay
            Get
                ' The checks run in order and the first match decides; EraseEeprom (18) gets 4000.
                If Test = eTest.EraseEeprom Then
                    Return 4000
                ElseIf Test = eTest.GainAdjust Then
                    ' GainAdjust and OffsetAdjust get the longest wait, 30000.
                    Return 30000
                ElseIf Test = eTest.OffsetAdjust Then
                    Return 30000
                ElseIf Test = eTest.TestOpticalSwitch Then
                    ' TestOpticalSwitch, number 4, gets 10000.
                    Return 10000
                ElseIf Test = eTest.TestSwitches Then
                    ' TestSwitches, number 53, gets 5000.
                    Return 5000
                Else
                    Return 400
                End If
            End Get
        End Property

        ''' <summary>
        ''' Shares m_TestNumber with Test. Any Integer is accepted, with no check against eTest.
        ''' </summary>
        <Browsable(False)> _
        Public Property TestNumber() As Integer Implements ITestCommand.TestNumber
            Get
                ' The eTest value widens to Integer, so after Test = BootPGM this returns 10.
                Return m_TestNumber
            End Get
            Set(ByVal value As Integer)
                ' A value such as 99 is stored as is and read back by Test as 99.
                m_TestNumber = value
            End Set
        End Property

        ''' <summary>
        ''' This is another view of the same field as TestNumber, typed as eTest.
        ''' </summary>
        Public Overridable Property Test() As eTest
            Get
                ' Reads the same field as TestNumber, so setting either one changes both.
                Return Me.m_TestNumber
            End Get
            Set(ByVal value As eTest)
                ' Overridable, so a derived class may add behaviour around this assignment.
                Me.m_TestNumber = value
            End Set
        End Property
        Public Property Parameter As String Implements ITestCommand.Parameter
            Get
                ' Returns Nothing until a parameter is assigned.
                Return m_Parameter
            End Get
            Set(value As String)
                m_Parameter = value
            End Set
        End Property

        Public Property Result As String() Implements ITestCommand.Result
            Get
                ' Returns the array that was last assigned, not a copy.
                Return m_TestResult
            End Get
            Set(value As String())
                ' Stores the reference given; later changes to that array show through Result.
                m_TestResult = value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New()

        End Sub

#End Region
    End Class

    ''' <summary>
    ''' Class for handle font.
    ''' </summary>
    Public Class FontData
        Implements IWriteProperty

        ''' <summary>
        ''' One contiguous run of bytes and the device address where it starts.
        ''' </summary>
        Private Class DataEntry

            ''' <summary>
            ''' Declared as UInt32; ParseTextFile fills it from an Integer.
            ''' </summary>
            Public Property StartAddress As UInt32

            ''' <summary>
            ''' Holds the block's bytes in file order; its length sets how many 32-byte lines the
            ''' block produces.
            ''' </summary>
            Public Property Data As Byte()

            Public Sub New()

            End Sub
        End Class

        ''' <summary>
        ''' Blocks are kept in the order their "0y" lines appeared.
        ''' </summary>
        Private _Data As [List](Of DataEntry)

        ''' <summary>
        ''' -1 means nothing was parsed; 0 means blocks exist but hold no bytes.
        ''' </summary>
        Public ReadOnly Property ByteCount As Integer
            Get
                ' An empty list returns -1, so callers can tell a font with no blocks from one
                ' whose blocks hold no bytes.
                If _Data.Count = 0 Then Return -1
                Dim ret As Integer = 0
                For Each item In _Data
                    ' A 70-byte block and a 10-byte block give 80.
                    ret += item.Data.Length
                Next
                Return ret
            End Get
        End Property

        Public Sub New()
            ' The list starts empty, so ByteCount is -1 until blocks are added.
            _Data = New [List](Of DataEntry)()
        End Sub

        ''' <summary>
        ''' In the text format, lines starting with // are comments. A line of "0y" and eight
        ''' hex digits opens a block at that address, and "0x" lines carry comma-separated hex
        ''' tokens for the current block. CR and LF both end a line and blank lines are dropped;
        ''' on any error the problem is reported and Nothing is returned.
        ''' </summary>
        Public Shared Function ParseTextFile(contet As [String]) As FontData
            Try
                ' The result is built here and returned only if the whole text parses.
                Dim f As New FontData()
                ' -1 means no "0y" line has been seen yet.
                Dim StartAddrs As Integer = -1
                ' Nothing until the first "0y" line creates a stream.
                Dim Data As MemoryStream = Nothing
                ' "a\r\nb" splits into "a" and "b"; the empty piece between CR and LF is dropped.
                For Each line As String In contet.Split(New [String]() {ControlChars.Lf.ToString, ControlChars.Cr.ToString}, StringSplitOptions.RemoveEmptyEntries)
                    ' Only lines that begin exactly with //, with no leading spaces, count as
                    ' comments.
                    If line.StartsWith("//") Then
                        Continue For
                    End If
                    ' Shorter "0y" lines fall through and are ignored, since they do not start
                    ' with "0x" either.
                    If line.StartsWith("0y") And line.Length >= 10 Then
                        ' The previous block is stored before a new one opens, so each "0y"
                        ' line ends the block before it.
                        If (Not StartAddrs = -1) And Not Data Is Nothing Then
                            Dim d As New DataEntry()
                            d.StartAddress = StartAddrs
                            ' ToArray copies the stream's current bytes into the block.
                            d.Data = Data.ToArray()
                            f._Data.Add(d)
                        End If
                        ' Exactly the eight hex digits after "0y" are read as UInt32. An
                        ' address above &H7FFFFFFF does not fit the Integer, and the parse
                        ' ends with Nothing.
                        StartAddrs = Convert.ToUInt32(line.Substring(2, 8), 16)
                        ' Each block gets a new stream, so bytes of different blocks never mix.
                        Data = New MemoryStream()
                        Continue For
                    End If

                    ' Lines starting with anything other than //, "0y" or "0x" are ignored.
                    If line.StartsWith("0x") Then
                        ' "0x01, 0x02" splits into "0x01" and " 0x02", and Trim below removes the
                        ' space.
                        For Each dataText As [String] In line.Split(New [String]() {","}, StringSplitOptions.RemoveEmptyEntries)
                            ' A token that does not start with "0x" after trimming is skipped.
                            dataText = dataText.Trim()
                            ' One token may hold several bytes, so "0x0A1B" yields &H0A and
                            ' then &H1B. With an odd digit count the last digit is dropped,
                            ' since the loop bound is Length / 2 - 1.
                            If dataText.StartsWith("0x") Then
                                dataText = dataText.Substring(2)
                                ' For "0A1B", Length / 2 - 1 = 1, so i runs 0 and 1.
                                For i As Double = 0 To dataText.Length / 2 - 1
                                    ' Convert.ToByte with base 16 accepts upper and lower case, so
                                    ' "0a" and "0A" both give 10.
                                    Dim val As Byte = Convert.ToByte(dataText.Substring(i * 2, 2), 16)
                                    ' A "0x" line before any "0y" line has no stream yet. The
                                    ' resulting exception is reported and Nothing is returned.
                                    Data.WriteByte(val)
                                Next
                            End If
                        Next
                    End If
                Next
                ' The loop only stores a block when the next "0y" line arrives, so the last
                ' block is added here.
                If Not StartAddrs = -1 Then
                    ' Data is not Nothing here, because StartAddrs only leaves -1 on a "0y" line,
                    ' which also creates the stream.
                    Dim d As New DataEntry()
                    d.StartAddress = StartAddrs
                    d.Data = Data.ToArray()
                    f._Data.Add(d)
                End If

                ' Reached only if nothing threw; blocks are in file order.
                Return f
            Catch ex As System.Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                ' Nothing reports failure, so callers must check before use.
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Gives one EWR per 32-byte line across all blocks. An empty list gives an empty
        ''' array.
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Summed over blocks, since each block is cut into lines from its own start.
                Dim lines As Integer = 0
                For Each p In _Data
                    ' A 70-byte block adds 3 and a 64-byte block exactly 2.
                    lines += CInt(Math.Ceiling(p.Data.Length / 32))
                Next

                ' With zero lines the upper bound is -1, which gives an empty array.
                Dim writeTexts(lines - 1) As String
                For i = 0 To lines - 1
                    writeTexts(i) = "EWR"
                Next
                Return writeTexts
            End Get
        End Property

        ''' <summary>
        ''' Produces the same line count as WriteCommand. Blocks are emitted in file order, 32
        ''' bytes per line from each block's own start, so a 70-byte block at 4096 gives lines
        ''' at 4096, 4128 and 4160, the last with 6 bytes.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim lines As Integer = 0
            For Each p In _Data
                lines += CInt(Math.Ceiling(p.Data.Length / 32))
            Next

            Dim anzPakete As Integer = lines
            Dim writeTexts(anzPakete - 1) As String
            ' linecounter runs across all blocks, so the second block's lines follow the first
            ' block's in the array.
            Dim linecounter As Integer = 0
            For Each p In _Data
                ' Each block contributes Ceiling(length / 32) lines, the same count WriteCommand
                ' adds.
                For x = 0 To CInt(Math.Ceiling(p.Data.Length / 32)) - 1
                    ' StartAddress + 32 * x widens to Long. {0:00000} only sets a minimum of
                    ' five digits, so larger addresses print in full.
                    Dim writeText As String = String.Format("0;{0:00000};", p.StartAddress + 32 * x)

                    For i = 0 To 31
                        ' Stops a block's last, partial line at its own length.
                        If 32 * x + i >= p.Data.Length Then Exit For
                        writeText = String.Format("{0}{1:000};", writeText, p.Data(32 * x + i))
                    Next
                    ' Entry linecounter pairs with the EWR at the same index.
                    writeTexts(linecounter) = writeText
                    linecounter += 1
                Next
            Next
            Return writeTexts
        End Function

    End Class


#End Region

    ''' <summary>
    ''' The parameterless form uses a space as the device ID.
    ''' </summary>
    Public Sub New()
        ' The space character is handed to DeviceBase as the device ID.
        MyBase.New(" "c)
    End Sub

    Public Sub New(Port As Communication.ePortType, PortAddress As String, DeviceID As Char, DeviceAddress As Integer, Slave As Boolean)
        ' All five settings go straight to the DeviceBase constructor.
        MyBase.New(Port, PortAddress, DeviceID, DeviceAddress, Slave)
    End Sub

    Public Sub New(DeviceID As Char)
        ' Only the ID is passed; other settings keep DeviceBase's defaults.
        MyBase.New(DeviceID)
    End Sub

    ''' <summary>
    ''' The parser is chosen by extension, case-insensitively: .rof goes through
    ''' FirmwareContainer and .hex is read as Intel HEX text. Any other extension, or a reported
    ''' exception, returns False.
    ''' </summary>
    Public Overrides Function FirmwareUpdate(fileName As String) As Boolean
        Try
            ' GetExtension includes the dot, and ToLower lets ".HEX" match ".hex".
            Select Case System.IO.Path.GetExtension(fileName).ToLower
                Case ".rof"
                    ' The container is loaded from the file and passed to the FirmwareContainer
                    ' overload.
                    Dim Data = FirmwareContainer.LoadFromFile(fileName)
                    Return FirmwareUpdate(Data)

                Case ".hex"
                    ' ReadAllText reads the whole file as one string; line splitting is done in
                    ' IntelHexToBytes.
                    Dim hexLines As String = System.IO.File.ReadAllText(fileName)
                    ' The result of the transfer is returned directly.
                    Return DeviceFirmwareUpdate(hexLines)
            End Select


        Catch ex As Exception
            ' Errors from loading or reading the file are reported here, and the function falls
            ' through to False.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Same dispatch as the file overload, but the name only selects the format and the content
    ''' comes from data. A .hex buffer is decoded as ASCII.
    ''' </summary>
    Public Overrides Function FirmwareUpdate(fileName As String, data As Byte()) As Boolean
        Try
            Select Case System.IO.Path.GetExtension(fileName).ToLower
                Case ".rof"
                    ' The container is built from the byte array instead of a file.
                    Dim fData = FirmwareContainer.LoadFromStream(data)
                    Return FirmwareUpdate(fData)

                Case ".hex"
                    Dim hexLines As String = System.Text.Encoding.ASCII.GetString(data)
                    ' ASCII decoding is enough for Intel HEX text, which uses only hex digits, ':'
                    ' and line breaks.
                    Return DeviceFirmwareUpdate(hexLines)
            End Select

        Catch ex As Exception
            ' Errors are reported and the function falls through to False.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Passes the container's FirmwareData into the same Intel HEX path as a .hex file.
    ''' </summary>
    Public Overrides Function FirmwareUpdate(ByVal data As FirmwareContainer) As Boolean
        ' This overload has no Try of its own; DeviceFirmwareUpdate catches and reports its own
        ' errors.
        Return DeviceFirmwareUpdate(data.FirmwareData)
    End Function

    ''' <summary>
    ''' FirmwareUpdate on device.
    ''' </summary>
    ''' <param name="intelHexLines">FirmwareFile contnet in intelHex-Format.</param>
    ''' <returns></returns>
    Private Function DeviceFirmwareUpdate(ByVal intelHexLines As String) As Boolean
        ' This stays -1 until a port is opened. Finally closes the port only when the value is
        ' above zero, so a failure before or inside Open leaves nothing to close.
        Dim com As Integer = -1
        Try

            ' Nothing means the hex text had no end-of-file record or failed to parse. The
            ' update then stops before any port is opened.
            Dim bytesData As Byte() = IntelHexToBytes(intelHexLines)
            ' The Return still passes through Finally, but com is -1 there, so nothing is closed.
            If bytesData Is Nothing Then Return False
            Dim actWriteString As String

            ' The image is cut into 32-byte lines. A 100-byte image gives Ceiling(100 / 32) =
            ' 4 lines, the last holding 4 bytes.
            Dim lineCount As Integer = Math.Ceiling(bytesData.Length / 32)
            ' All lines are built before the port is opened, so a formatting problem cannot leave
            ' the port half used.
            Dim sendLines As New List(Of String)

            For lineCounter = 0 To lineCount - 1
                actWriteString = String.Format("0;{0:00000};", 65536 + lineCounter * 32)
                For bcount = 0 To 31
                    ' The image index for byte bcount of line lineCounter is lineCounter * 32 +
                    ' bcount.
                    Dim index As Integer = lineCounter * 32 + bcount
                    ' Stops the last, partial line at the image's end.
                    If index >= bytesData.Length Then Exit For
                    actWriteString = String.Format("{0}{1:000};", actWriteString, bytesData(index))
                Next
                sendLines.Add(actWriteString)
            Next

            Dim retResponse As AsciiProtocol.Response = Nothing
            ' Open returns a handle, and com keeps it so Finally can close it.
            com = Communication.Open(PortType, PortAddress, 10)
            ' A handle of zero or less means the port did not open. The function then falls
            ' through to return False without sending anything.
            If com > 0 Then
                ' Config applies DeviceBaudrate to the opened port before any frame is sent.
                Communication.Config(com, DeviceBaudrate)

                ' Lines go out strictly in order. A line is left only after a reply containing
                ' "OK" or after three failed tries.
                For lineCounter = 0 To sendLines.Count - 1
                    ' retryCount resets for each line, so each line may fail three times.
                    Dim retryCount As Integer = 0
                    Do
                        ' Every data line is sent with the EWR command and the prepared line as
                        ' its data.
                        Dim sendHeaderStr As String = "EWR"
                        Dim sendHeaderDataStr As String = sendLines(lineCounter)

                        If CommViaHCC = True Then
                            MakeHCC(sendHeaderStr, sendHeaderStr, 500)
                        End If

                        Protocol.WriteMessage(com, sendHeaderStr, sendHeaderDataStr)
                        ' The reply is read right after each write, so requests and replies never
                        ' overlap.
                        retResponse = Protocol.ReadMessage(com, 1200)

                        ' In slave mode, the first successful reply is not the final answer if
                        ' its command equals the first three characters of Command(). A second
                        ' reply is then awaited, with the longer 4000 wait, and that one
                        ' decides the status.
                        If Me.Slave Then
                            ' The Substring needs Command() to return at least three characters.
                            If retResponse.Status = AsciiProtocol.eCODE.SUCCESS And retResponse.Command = Command().Substring(0, 3) Then
                                retResponse = Protocol.ReadMessage(com, 4000)
                            End If
                        End If

                        ' A reply only counts if its data contains "OK". A frame that arrived
                        ' successfully without it is turned into COMMAND_ERROR.
                        If retResponse.Status = AsciiProtocol.eCODE.SUCCESS Then
                            ' IndexOf is case-sensitive, so "ok" in lower case does not count as
                            ' acceptance.
                            If retResponse.Data.IndexOf("OK") < 0 Then
                                'decive return false after write
                                retResponse.Status = AsciiProtocol.eCODE.COMMAND_ERROR
                                ' Exit For leaves the line loop itself, not only the retry
                                ' loop, so one rejected line ends the whole transfer. The
                                ' COMMAND_ERROR status then skips the closing TST and the
                                ' function returns False.
                                Exit For
                            End If
                        Else
                            ' Only transport failures are retried. The same line is sent again
                            ' after a 500 wait.
                            Threading.Thread.Sleep(500)
                            ' After a failed try, the loop condition is still true, so the same
                            ' line is sent again.
                            retryCount += 1
                        End If

                        ' After the third failed try, Exit For abandons all remaining lines.
                        ' The failed status carries through, so no TST is sent and the result
                        ' is False.
                        If retryCount = 3 Then
                            ' retryCount reaches 3 only through transport failures, since a
                            ' rejected reply leaves the loop earlier.
                            Exit For
                        End If
                    Loop While retResponse.Status = AsciiProtocol.eCODE.SUCCESS = False

                    If (lineCounter Mod 25) = 0 Then
                        OnWriteDataProgress(lineCounter, sendLines.Count - 1)
                    End If

                Next

                ' The closing TST is sent only when the last line was accepted. Its data "10;"
                ' is the same number as eTest.BootPGM.
                If retResponse.Status = AsciiProtocol.eCODE.SUCCESS Then
                    ' TST asks the device to act on the transferred image.
                    Dim sendHeaderStr As String = "TST"
                    ' The value 10 is passed as the TST data.
                    Dim sendHeaderDataStr As String = "10;"

                    If CommViaHCC = True Then
                        MakeHCC(sendHeaderStr, sendHeaderDataStr, 500)
                    End If

                    ' CommViaHygroLog switches the first TST frame to the binary writer. The
                    ' single resend below always goes through Protocol.WriteMessage.
                    If CommViaHygroLog = True Then
                        WriteBinaryMessage(com, sendHeaderStr, sendHeaderDataStr, 500)
                    Else
                        Protocol.WriteMessage(com, sendHeaderStr, sendHeaderDataStr)
                    End If

                    ' If the first TST reply is not SUCCESS, TST is sent once more and the
                    ' second reply decides the result.
                    retResponse = Protocol.ReadMessage(com, 500)
                    ' Any status other than SUCCESS on the first TST reply triggers the one
                    ' resend.
                    If retResponse.Status <> AsciiProtocol.eCODE.SUCCESS Then
                        Protocol.WriteMessage(com, sendHeaderStr, sendHeaderDataStr)
                        retResponse = Protocol.ReadMessage(com, 500)
                    End If
                End If
                ' Completion is reported whatever the outcome, so callers must use the return
                ' value to tell success from failure.
                OnWriteDataProgress(1, 1)
                ' True only when the last TST reply was SUCCESS.
                Return retResponse.Status = AsciiProtocol.eCODE.SUCCESS
            End If

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        Finally
            ' This runs on every path, including the Return statements inside the Try.
            If com > 0 Then Communication.Close(com)
        End Try

        ' Reached when the port did not open or after an exception was reported.
        Return False
    End Function

    ''' <summary>
    ''' Converts IntelHex to byte-array.
    ''' </summary>
    ''' <param name="content">File content in intelHex-Format.</param>
    ''' <returns></returns>
    Public Shared Function IntelHexToBytes(ByVal content As String) As Byte()
        ' The image is built from address 0 upward and gaps are filled with 255, so an array
        ' index equals the absolute address (segment plus offset). A file whose data starts
        ' high produces that many leading 255 bytes.
        Dim rData As New IO.MemoryStream
        ' segmentAddress carries the last type 4 value into every data record that follows.
        Dim segmentAddress As Integer = 0
        Try
            ' Both LF and CR split lines, so CRLF files work and the empty pieces are dropped.
            For Each line In content.Split(New String() {Chr(10).ToString, Chr(13).ToString}, StringSplitOptions.RemoveEmptyEntries)
                ' Only lines that start with ':' and have an even number of characters after
                ' it are parsed; anything else is skipped silently. A record is :LL AAAA TT,
                ' then the data, then a checksum pair that is never read.
                If line.StartsWith(":") And (line.Length - 1) Mod 2 = 0 Then
                    ' For a line beginning ":0400100001020304", LL = 4 data bytes, AAAA =
                    ' &H0010, TT = 0, and the data are 01 02 03 04.
                    Dim length As UInt16 = Convert.ToUInt16(line.Substring(1, 2), 16)
                    ' AAAA is the 16-bit offset inside the current segment.
                    Dim offset As UInt32 = Convert.ToUInt32(line.Substring(3, 4), 16)
                    ' Record types other than 0, 1 and 4 are skipped.
                    Dim type As Byte = Convert.ToByte(line.Substring(7, 2), 16)
                    ' Type 4 sets the upper 16 address bits. "0001" gives segmentAddress
                    ' 65536, and the image is padded with 255 up to that point at once.
                    If type = 4 Then
                        ' An upper word of &H8000 or more shifts beyond Integer range. The
                        ' overflow is caught below, reported, and Nothing is returned.
                        segmentAddress = Convert.ToUInt32(line.Substring(9, 4), 16) << 16
                        ' Padding to the segment start fills the image up to it at once.
                        While rData.Length < segmentAddress
                            rData.WriteByte(255)
                        End While
                    ElseIf type = 0 Then
                        ' Records must come in ascending address order. If addr lies below the
                        ' current length, no padding happens and the bytes are appended at the
                        ' end of the stream, not at addr.
                        Dim addr As Int64 = segmentAddress + offset
                        ' A record at address 16 on an empty stream first writes 16 bytes of 255.
                        While rData.Length < addr
                            rData.WriteByte(255)
                        End While
                        ' Only LL * 2 characters after the type field are taken, so the
                        ' trailing checksum pair is excluded.
                        Dim byteData As Byte() = HexStringToByteArray(line.Substring(9, length * 2))
                        ' The record's bytes land where the stream currently ends.
                        rData.Write(byteData, 0, byteData.Length)
                    ElseIf type = 1 Then
                        ' The end-of-file record is the only way to get a result. Text without
                        ' it yields Nothing even if every data record parsed.
                        Return rData.ToArray
                    End If
                End If
            Next
        Catch ex As Exception
            ' A malformed hex field lands here, and the function returns Nothing.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
        ' This is reached when the end record is missing or after an exception has been
        ' reported.
        Return Nothing
    End Function

    ''' <summary>
    ''' Expects an even-length hex string. The loop bound is data.Length / 2 - 1 as a Double, so
    ''' an odd last character would be ignored.
    ''' </summary>
    Private Shared Function HexStringToByteArray(ByVal data As String) As Byte()
        ' The bytes are collected in a list because the count is known only after the loop.
        Dim ret As New List(Of Byte)
        ' For "01020304" the bound is 3, so p runs 0 to 3.
        For p = 0 To data.Length / 2 - 1
            ' "0A" gives 10 and "FF" gives 255.
            Dim val As Byte = Convert.ToByte(data.Substring(p * 2, 2), 16)
            ret.Add(val)
        Next
        ' Returns the bytes in string order; an empty string gives an empty array.
        Return ret.ToArray
    End Function


End Class

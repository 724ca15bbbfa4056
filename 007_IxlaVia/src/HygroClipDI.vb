' Reads one binary telegram holding the configuration and status of a two-probe device and decodes
' it into plain structures. ReadProperties issues the read through the inherited Read and slices
' the reply at fixed byte offsets into a tsProperties and a tsStatus, both passed ByRef. After
' decoding, it hands the configuration to EnglishDigiInterface, which rescales alert limits and
' the pressure constant in place to match the display units the device reports. Exceptions in
' either step are passed to Communication.ExceptionHandling instead of being rethrown.
Option Strict Off
Option Explicit On

Public Class HygroClipDI
    Inherits HygroLogBase

#Region "Constructor"
    ''' <summary>
    ''' Forwards every connection parameter unchanged to HygroLogBase; the parameterless overload
    ''' leaves setup to the base class.
    ''' </summary>
    Public Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String, ByVal DeviceID As Char, ByVal DeviceBaudrate As Integer, ByVal DeviceAddress As Integer, ByVal Slave As Boolean)
        MyBase.New(Port, PortAddress, DeviceID, DeviceBaudrate, DeviceAddress, Slave)
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Structures"
    ''' <summary>
    ''' Mirrors one 60-byte probe block of the telegram, read in ReadProperties at block offsets +1
    ''' to +59; the Unused fields keep those bytes so the whole block is represented.
    ''' </summary>
    Public Structure tsProbeSettings
        Dim ProbeType As eProbeType
        Dim Description As String
        Dim Alert1Enable As Boolean
        Dim Alert1Low As Single
        Dim Alert1High As Single
        Dim Alert1Hysterese As Single
        Dim Alert2Enable As Boolean
        Dim Alert2Low As Single
        Dim Alert2High As Single
        Dim Alert2Hysterese As Single
        Dim Alert3Enable As Boolean
        Dim Alert3Low As Single
        Dim Alert3High As Single
        Dim Alert3Hysterese As Single
        Dim Calc As eCalculations
        Dim Unused1 As Byte
        Dim PressureConst As Single
        Dim Unused2 As Byte
        Dim Unused3 As Byte
        Dim Unused4 As Byte
        Dim Unused5 As Byte
    End Structure
    Public Structure tsProbeStatus
        Dim SerialNumber As Long
        Dim Version As String
        Dim LastAdjustDate As DateTime
        Dim LastAdjustId As Long
        Dim LastScaleDate As DateTime
        Dim LastScaleId As Long
        Dim ProbeTyp As eProbeType
    End Structure
    ''' <summary>
    ''' Filled by ReadProperties from the same telegram as tsStatus; Probe is sized there to exactly
    ''' two entries.
    ''' </summary>
    Public Structure tsProperties
        Dim Interval As Byte
        Dim Usertext As String
        Dim UartBaudrate As Byte
        Dim Probe As tsProbeSettings()
        Dim UnitHumidity As eUnit
        Dim UnitHumidityString As String
        Dim UnitTemperature As eUnit
        Dim UnitPressure As eUnit
        Dim UnitEnthalpie As eUnit
        Dim UnitAbsHumi As eUnit
        Dim UnitConcentration As eUnit
        Dim HW4UserName As String
        Dim HW4ID As String
        Dim ProgramingDate As DateTime
        Dim Unused() As Byte
    End Structure
    ''' <summary>
    ''' SerialNumber here is text, unlike the numeric probe serials in tsProbeStatus.
    ''' </summary>
    Public Structure tsStatus
        Dim SerialNumber As String
        Dim ID As Char
        Dim DeviceName As String
        Dim Version As String
        Dim Address As Byte
        Dim Probe As tsProbeStatus()
        Dim InterfaceType As String
        Dim DeviceLock As Boolean
    End Structure
#End Region

    ''' <summary>
    ''' Returns the telegram's error code cast to eCode, which relies on both enums sharing numeric
    ''' values; on a failed read, Config and SysStatus are left untouched. Any exception, including
    ''' an index error from a reply shorter than 320 data bytes, returns UNKNOWN_ERROR and may leave
    ''' both outputs partly filled.
    ''' </summary>
    Public Function ReadProperties(ByRef Config As tsProperties, ByRef SysStatus As tsStatus) As eCode
        Dim RxTlg As BinaryProtocol.tsProtocol
        Dim ErrorCode As BinaryProtocol.eCODE
        Dim ProbeIndex As Integer
        Dim ProbeOffset As Integer
        ' Probe blocks are 60 bytes starting at byte 10, so probe 0 spans 10..69 and probe 1 spans
        ' 70..129, directly before the user text at 130.
        Const EEPROM_PROBE_SIZE As Integer = 60
        Const EEPROM_PROBE_OFFSET As Integer = 10

        Try
            ' Every path that returns normally overwrites this value; it matters only if the code
            ' between changes.
            ReadProperties = eCode.UNDEFINED
            ErrorCode = Read(25, 0, RxTlg, 800)
            If ErrorCode = BinaryProtocol.eCODE.CODE_SUCCESS Then
                Config.Interval = RxTlg.Data(0)
                Config.UartBaudrate = RxTlg.Data(1)
                Config.UnitTemperature = CType(RxTlg.Data(2), eUnit)
                Config.UnitHumidity = CType(RxTlg.Data(3), eUnit)
                ' The humidity unit label is stored as two raw characters beside the numeric unit
                ' code.
                Config.UnitHumidityString = ByteToString(RxTlg.Data, 4, 2)
                Config.UnitPressure = CType(RxTlg.Data(6), eUnit)
                Config.UnitEnthalpie = CType(RxTlg.Data(7), eUnit)
                Config.UnitConcentration = CType(RxTlg.Data(8), eUnit)
                Config.UnitAbsHumi = CType(RxTlg.Data(9), eUnit)

                ReDim Config.Probe(1)
                For ProbeIndex = 0 To 1
                    ' Example: probe 1 gives 10 + 1 * 60 = 70, so its description starts at 71 and
                    ' its alert flags sit at 83.
                    ProbeOffset = EEPROM_PROBE_OFFSET + ProbeIndex * EEPROM_PROBE_SIZE
                    Config.Probe(ProbeIndex).ProbeType = eProbeType.HYGROCLIP
                    ' Byte +0 of each block is skipped. The 12-character description is
                    ' right-trimmed so padding does not reach callers.
                    Config.Probe(ProbeIndex).Description = ByteToString(RxTlg.Data, ProbeOffset + 1, 12)
                    Config.Probe(ProbeIndex).Description = Config.Probe(ProbeIndex).Description.TrimEnd
                    ' Byte +13 is a bit mask: bit 0 enables alert 1, bit 1 alert 2, bit 2 alert 3.
                    ' For example, a value of 5 enables alerts 1 and 3 only.
                    If (RxTlg.Data(ProbeOffset + 13) And &H1) = &H1 Then Config.Probe(ProbeIndex).Alert1Enable = True Else Config.Probe(ProbeIndex).Alert1Enable = False
                    If (RxTlg.Data(ProbeOffset + 13) And &H2) = &H2 Then Config.Probe(ProbeIndex).Alert2Enable = True Else Config.Probe(ProbeIndex).Alert2Enable = False
                    If (RxTlg.Data(ProbeOffset + 13) And &H4) = &H4 Then Config.Probe(ProbeIndex).Alert3Enable = True Else Config.Probe(ProbeIndex).Alert3Enable = False
                    ' The nine alert floats follow back to back, four bytes apart, from +14 to
                    ' +49. The calculation code at +50 later decides how EnglishDigiInterface
                    ' converts the alert 3 values.
                    Config.Probe(ProbeIndex).Alert1Low = ByteToFloat(RxTlg.Data, ProbeOffset + 14)
                    Config.Probe(ProbeIndex).Alert1High = ByteToFloat(RxTlg.Data, ProbeOffset + 18)
                    Config.Probe(ProbeIndex).Alert1Hysterese = ByteToFloat(RxTlg.Data, ProbeOffset + 22)
                    Config.Probe(ProbeIndex).Alert2Low = ByteToFloat(RxTlg.Data, ProbeOffset + 26)
                    Config.Probe(ProbeIndex).Alert2High = ByteToFloat(RxTlg.Data, ProbeOffset + 30)
                    Config.Probe(ProbeIndex).Alert2Hysterese = ByteToFloat(RxTlg.Data, ProbeOffset + 34)
                    Config.Probe(ProbeIndex).Alert3Low = ByteToFloat(RxTlg.Data, ProbeOffset + 38)
                    Config.Probe(ProbeIndex).Alert3High = ByteToFloat(RxTlg.Data, ProbeOffset + 42)
                    Config.Probe(ProbeIndex).Alert3Hysterese = ByteToFloat(RxTlg.Data, ProbeOffset + 46)
                    Config.Probe(ProbeIndex).Calc = CType(RxTlg.Data(ProbeOffset + 50), eCalculations)
                    Config.Probe(ProbeIndex).Unused1 = RxTlg.Data(ProbeOffset + 51)
                    Config.Probe(ProbeIndex).PressureConst = ByteToFloat(RxTlg.Data, ProbeOffset + 52)
                    Config.Probe(ProbeIndex).Unused2 = RxTlg.Data(ProbeOffset + 56)
                    Config.Probe(ProbeIndex).Unused3 = RxTlg.Data(ProbeOffset + 57)
                    Config.Probe(ProbeIndex).Unused4 = RxTlg.Data(ProbeOffset + 58)
                    Config.Probe(ProbeIndex).Unused5 = RxTlg.Data(ProbeOffset + 59)
                Next

                ' Bytes 160..211 are copied verbatim so the full memory image is kept, even though
                ' nothing here reads them.
                Config.Usertext = ByteToString(RxTlg.Data, 130, 30)
                ReDim Config.Unused(51)
                Array.Copy(RxTlg.Data, 160, Config.Unused, 0, 52)         'Unused data
                Config.HW4UserName = ByteToString(RxTlg.Data, 212, 15)    'HW4 username string
                ' GetHW4ID reads from byte 227; the programming date starts at 236, so the ID can
                ' use at most 9 bytes.
                Config.HW4ID = GetHW4ID(RxTlg.Data, 227)    'HW4 userID
                Config.ProgramingDate = ByteToTime(RxTlg.Data, 236, 4)    'Programing date

                ' Status fields follow the configuration in the same telegram; bytes 272..277 are
                ' skipped before the probe status blocks.
                SysStatus.SerialNumber = ByteToString(RxTlg.Data, 240, 10)    'Serialnumber as string
                SysStatus.ID = Chr(RxTlg.Data(250))                           'ID as char
                SysStatus.DeviceName = ByteToString(RxTlg.Data, 251, 15)      'Device name
                SysStatus.Version = ByteToString(RxTlg.Data, 266, 6)          'Version String

                ReDim SysStatus.Probe(1)
                For ProbeIndex = 0 To 1
                    ' Probe status blocks are 20 bytes each: probe 0 at 278..297 and probe 1 at
                    ' 298..317, ending just before the address byte at 318.
                    ProbeOffset = 278 + ProbeIndex * 20
                    SysStatus.Probe(ProbeIndex).SerialNumber = ByteToLong(RxTlg.Data, ProbeOffset)
                    ' The version is built from two bytes, major at +5 and minor at +4. For
                    ' example, +4 = 3 and +5 = 1 yields "V1.3".
                    SysStatus.Probe(ProbeIndex).Version = "V" + Format(RxTlg.Data(ProbeOffset + 5), "") + "." + Format(RxTlg.Data(ProbeOffset + 4), "")
                    SysStatus.Probe(ProbeIndex).LastAdjustId = ByteToLong(RxTlg.Data, ProbeOffset + 6)
                    SysStatus.Probe(ProbeIndex).LastScaleId = ByteToLong(RxTlg.Data, ProbeOffset + 10)
                    ' The stored 16-bit day count is offset by 2 from the base date. A raw value
                    ' of 2 gives the base date itself, and 3 gives the day after.
                    SysStatus.Probe(ProbeIndex).LastAdjustDate = DateAdd(DateInterval.Day, ByteToWord(RxTlg.Data, ProbeOffset + 14) - 2, #1/1/1900#)
                    SysStatus.Probe(ProbeIndex).LastScaleDate = DateAdd(DateInterval.Day, ByteToWord(RxTlg.Data, ProbeOffset + 16) - 2, #1/1/1900#)
                    SysStatus.Probe(ProbeIndex).ProbeTyp = CType(RxTlg.Data(ProbeOffset + 18), eProbeType)
                Next
                SysStatus.Address = RxTlg.Data(318)
                ' Only the exact value 1 locks the device; any other byte value reads as unlocked.
                If RxTlg.Data(319) = 1 Then SysStatus.DeviceLock = True Else SysStatus.DeviceLock = False
                ' Must run after both probe entries are filled, because it indexes Probe(0) and
                ' Probe(1). It changes values in place, so running it twice on the same data would
                ' convert them twice.
                EnglishDigiInterface(Config)
            End If
            ReadProperties = CType(ErrorCode, eCode)
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return eCode.UNKNOWN_ERROR
        End Try
    End Function

    ''' <summary>
    ''' Rewrites alert limits in place to match the units the device is set to. Each unit setting
    ''' applies to both probes, while the calculation code of each probe decides whether its alert 3
    ''' values are converted. Exceptions are only logged, so ReadProperties still reports the read's
    ''' code even if conversion stopped partway.
    ''' </summary>
    Private Sub EnglishDigiInterface(ByRef DeviceData As tsProperties)
        Try
            Dim ProbeIndex As Integer
            For ProbeIndex = 0 To 1
                ' With water activity selected, alert 1 limits are divided by 100; for example, 45
                ' becomes 0.45.
                If DeviceData.UnitHumidity = eUnit.UNIT_HUMI_AW Then
                    DeviceData.Probe(ProbeIndex).Alert1Low = DeviceData.Probe(ProbeIndex).Alert1Low / 100
                    DeviceData.Probe(ProbeIndex).Alert1High = DeviceData.Probe(ProbeIndex).Alert1High / 100
                    DeviceData.Probe(ProbeIndex).Alert1Hysterese = DeviceData.Probe(ProbeIndex).Alert1Hysterese / 100
                End If
                ' Limits get the ×1.8 + 32 conversion, while hysteresis is a difference and takes
                ' only ×1.8. For example, a limit of 25 becomes 77 and a hysteresis of 2 becomes
                ' 3.6.
                If DeviceData.UnitTemperature = eUnit.UNIT_F Then
                    DeviceData.Probe(ProbeIndex).Alert2Low = Math.Round(DeviceData.Probe(ProbeIndex).Alert2Low * 1.8 + 32, 5)
                    DeviceData.Probe(ProbeIndex).Alert2High = Math.Round(DeviceData.Probe(ProbeIndex).Alert2High * 1.8 + 32, 5)
                    DeviceData.Probe(ProbeIndex).Alert2Hysterese = Math.Round(DeviceData.Probe(ProbeIndex).Alert2Hysterese * 1.8, 5)
                    ' Alert 3 holds a temperature only for the dew point, frost point and wet bulb
                    ' calculations, so only those are converted with alert 2.
                    If DeviceData.Probe(ProbeIndex).Calc = eCalculations.CALC_DEWPOINT_DP Or DeviceData.Probe(ProbeIndex).Calc = eCalculations.CALC_FROSTPOINT_FP Or DeviceData.Probe(ProbeIndex).Calc = eCalculations.CALC_WETBULB_Tw Then
                        DeviceData.Probe(ProbeIndex).Alert3Low = Math.Round(DeviceData.Probe(ProbeIndex).Alert3Low * 1.8 + 32, 5)
                        DeviceData.Probe(ProbeIndex).Alert3High = Math.Round(DeviceData.Probe(ProbeIndex).Alert3High * 1.8 + 32, 5)
                        DeviceData.Probe(ProbeIndex).Alert3Hysterese = Math.Round(DeviceData.Probe(ProbeIndex).Alert3Hysterese * 1.8, 5)
                    End If
                End If
                ' The pressure constant is converted whenever inHg is selected, but alert 3 is
                ' converted only when the probe calculates a pressure quantity. The inHg and PSI
                ' blocks cannot both apply, because UnitPressure holds a single value.
                If DeviceData.UnitPressure = eUnit.UNIT_InHG Then
                    If DeviceData.Probe(ProbeIndex).Calc = eCalculations.CALC_PARTIAL_PR_E Or DeviceData.Probe(ProbeIndex).Calc = eCalculations.CALC_SATURATION_PR_Ew Then
                        DeviceData.Probe(ProbeIndex).Alert3Low = Math.Round(DeviceData.Probe(ProbeIndex).Alert3Low / 33.8638, 5)
                        DeviceData.Probe(ProbeIndex).Alert3High = Math.Round(DeviceData.Probe(ProbeIndex).Alert3High / 33.8638, 5)
                        DeviceData.Probe(ProbeIndex).Alert3Hysterese = Math.Round(DeviceData.Probe(ProbeIndex).Alert3Hysterese / 33.8638, 5)
                    End If
                    DeviceData.Probe(ProbeIndex).PressureConst = Math.Round(DeviceData.Probe(ProbeIndex).PressureConst / 33.8638, 5)
                End If
                If DeviceData.UnitPressure = eUnit.UNIT_PSI Then
                    If DeviceData.Probe(ProbeIndex).Calc = eCalculations.CALC_PARTIAL_PR_E Or DeviceData.Probe(ProbeIndex).Calc = eCalculations.CALC_SATURATION_PR_Ew Then
                        DeviceData.Probe(ProbeIndex).Alert3Low = Math.Round(DeviceData.Probe(ProbeIndex).Alert3Low * 0.0145037, 5)
                        DeviceData.Probe(ProbeIndex).Alert3High = Math.Round(DeviceData.Probe(ProbeIndex).Alert3High * 0.0145037, 5)
                        DeviceData.Probe(ProbeIndex).Alert3Hysterese = Math.Round(DeviceData.Probe(ProbeIndex).Alert3Hysterese * 0.0145037, 5)
                    End If
                    DeviceData.Probe(ProbeIndex).PressureConst = Math.Round(DeviceData.Probe(ProbeIndex).PressureConst * 0.0145037, 5)
                End If
                ' Same pattern as the temperature conversion: limits get a scale plus an offset,
                ' and hysteresis gets the scale alone. For example, 50 becomes 50 * 0.4299 + 7.68
                ' = 29.175.
                If DeviceData.UnitEnthalpie = eUnit.UNIT_BTUlb AndAlso DeviceData.Probe(ProbeIndex).Calc = eCalculations.CALC_ENTHALPY_H Then
                    DeviceData.Probe(ProbeIndex).Alert3Low = Math.Round(DeviceData.Probe(ProbeIndex).Alert3Low * 0.4299 + 7.68, 5)
                    DeviceData.Probe(ProbeIndex).Alert3High = Math.Round(DeviceData.Probe(ProbeIndex).Alert3High * 0.4299 + 7.68, 5)
                    DeviceData.Probe(ProbeIndex).Alert3Hysterese = Math.Round(DeviceData.Probe(ProbeIndex).Alert3Hysterese * 0.4299, 5)
                End If
                If DeviceData.UnitConcentration = eUnit.UNIT_grft3 AndAlso (DeviceData.Probe(ProbeIndex).Calc = eCalculations.CALC_VAPOR_CONC_Dv Or DeviceData.Probe(ProbeIndex).Calc = eCalculations.CALC_CONC_AT_SAT_Dvs) Then
                    DeviceData.Probe(ProbeIndex).Alert3Low = Math.Round(DeviceData.Probe(ProbeIndex).Alert3Low * 0.437, 5)
                    DeviceData.Probe(ProbeIndex).Alert3High = Math.Round(DeviceData.Probe(ProbeIndex).Alert3High * 0.437, 5)
                    DeviceData.Probe(ProbeIndex).Alert3Hysterese = Math.Round(DeviceData.Probe(ProbeIndex).Alert3Hysterese * 0.437, 5)
                End If
                ' A pure scale by 7, with no offset, so limits and hysteresis are treated alike;
                ' for example, 10 becomes 70.
                If DeviceData.UnitAbsHumi = eUnit.UNIT_grlb AndAlso (DeviceData.Probe(ProbeIndex).Calc = eCalculations.CALC_SPEC_HUMI_Q Or DeviceData.Probe(ProbeIndex).Calc = eCalculations.CALC_MIXING_RATIO_R) Then
                    DeviceData.Probe(ProbeIndex).Alert3Low = Math.Round(DeviceData.Probe(ProbeIndex).Alert3Low * 7.0F, 5)
                    DeviceData.Probe(ProbeIndex).Alert3High = Math.Round(DeviceData.Probe(ProbeIndex).Alert3High * 7.0F, 5)
                    DeviceData.Probe(ProbeIndex).Alert3Hysterese = Math.Round(DeviceData.Probe(ProbeIndex).Alert3Hysterese * 7.0F, 5)
                End If
            Next
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class

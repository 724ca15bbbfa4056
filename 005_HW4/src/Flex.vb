Imports System.IO
Imports IxlaVia

''' <summary>
''' The configuration of the Flex instruments (HygroFlex transmitters with up to four probes,
''' three analog outputs and a formula channel) over the binary HygroLog protocol. Protocol.Flex
''' is the same class under its older name.
'''
''' The property block (read with command 11, sub-code 0, written with command 10) holds, in this order, low byte first:
''' system 0..7 (RS_ID, Bits1, Bits2, DAC, DIO, ADC, Calc, bus address), then per probe 0..3 an
''' ADC block of 59 bytes (type, unit type, unit type 2, voltage/range low/high and voltage2/
''' range2 low/high as Singles, unit 8, prefix 4, description 12 characters), a calculation block
''' of 2 bytes (calculation, pressure channel) and an alert block of 39 bytes (humidity,
''' temperature, calculation: enable byte and low, high, hysteresis Singles), then 3 DAC blocks
''' of 9 bytes (channel, range low/high), the formula block of 118 bytes (alert enable, low, high,
''' hysteresis, formula enable, formula 100 characters, unit 4) and the settings of 49 bytes:
''' description 30 characters, pressure constant (Single), calculation base (0 over water, 1 over
''' ice), display language (0 internal, 1 from the language file), units (humidity as the entry of
''' frmFlex's list, then temperature, pressure, enthalpy, concentration and absolute humidity as
''' Command.eUnit), display (accuracy of the values and of the calculation, mode, trend, automatic
''' change), menu lock and baud rate (eBaudrate). A property file holds the block alone.
''' The status (sub-code 1) holds the serial number (10), the interface (8), the release (8), the
''' lock (1 locked) and the output stage of each output (eOutputType); the status of a probe
''' (command 3, the probe as sub-code) its serial number (10) and version (8).
''' </summary>
Public Class Flex

  Public Enum eCommError
    NoError = Command.eCode.SUCCESS
  End Enum

  Public Enum eBaudrate
    Baud_19200
    Baud_57600
  End Enum

  ''' <summary>An output takes 3 * probe + quantity (0 humidity, 1 temperature, 2 calculation).</summary>
  Public Enum eDataChannel
    HUMI1
    TEMP1
    CALC1
    HUMI2
    TEMP2
    CALC2
    HUMI3
    TEMP3
    CALC3
    HUMI4
    TEMP4
    CALC4
  End Enum

  Public Enum eFlexProbeType
    SENSOR_HYGROCLIP
    SENSOR_ANALOG
    SENSOR_DRUCK
    SENSOR_FREMD
  End Enum

  ''' <summary>Probe type 0 of an ADC block, a humidity and temperature probe.</summary>
  Public Enum eProbeType
    HumiTempProbe = eFlexProbeType.SENSOR_HYGROCLIP
  End Enum

  Public Enum eOutputType
    undef
    OUT0_1V
    OUT0_5V
    OUT0_10V
    OUT0_20mA
    OUT4_20mA
  End Enum

  Public Enum eUnitType
    UNKNOWN
    HUMIDITY_rh
    TEMPERATURE_C
    PRESSURE_hPa
    PRESSURE_inHG
    PRESSURE_PSI
  End Enum

  Public Structure tsSysConf
    Dim RS_ID As Char
    Dim Bits1 As Byte
    Dim Bits2 As Byte
    Dim DAC As Byte
    Dim DIO As Byte
    Dim ADC As Byte
    Dim Calc As Byte
  End Structure

  Public Structure tsSys
    Dim sSysConf As tsSysConf
  End Structure

  Public Structure tsSysIni
    Dim Address As Byte
    Dim Description As String
    Dim PressureConstant As Single
    Dim CalcBase As Byte
    Dim Language As Byte
    Dim UnitHumidity As Byte
    Dim UnitTemperature As Byte
    Dim UnitPressure As Byte
    Dim UnitEnthalpie As Byte
    Dim UnitConcentration As Byte
    Dim UnitAbsHumi As Byte
    Dim DisplayAccuracy As Byte
    Dim DisplayCalcAccuracy As Byte
    Dim DisplayMode As Byte
    Dim DisplayTrend As Boolean
    Dim DisplayAutoChange As Boolean
    Dim MenuLock As Boolean
    Dim Baudrate As eBaudrate
  End Structure

  Public Structure tsADCConfig
    Dim ProbeTyp As eFlexProbeType
    Dim UnitType As eUnitType
    Dim Unit2Type As eUnitType
    Dim Voltage_Low As Single
    Dim Voltage_High As Single
    Dim Range_Low As Single
    Dim Range_High As Single
    Dim Voltage2_Low As Single
    Dim Voltage2_High As Single
    Dim Range2_Low As Single
    Dim Range2_High As Single
    Dim Unit As String
    Dim Prefix As String
    Dim Description As String
  End Structure

  Public Structure tsCalc
    Dim Calculation As Integer
    Dim PressureChannel As Integer
  End Structure

  Public Structure tsAlert
    Dim HumiEnable As Boolean
    Dim HumiLow As Single
    Dim HumiHigh As Single
    Dim HumiHysterese As Single
    Dim TempEnable As Boolean
    Dim TempLow As Single
    Dim TempHigh As Single
    Dim TempHysterese As Single
    Dim CalcEnable As Boolean
    Dim CalcLow As Single
    Dim CalcHigh As Single
    Dim CalcHysterese As Single
  End Structure

  Public Structure tsDACConfig
    Dim DataChannel As eDataChannel
    Dim Range_Low As Single
    Dim Range_High As Single
  End Structure

  Public Structure tsFormula
    Dim AlertEnable As Boolean
    Dim AlertLow As Single
    Dim AlertHigh As Single
    Dim AlertHysterese As Single
    Dim Enable As Boolean
    Dim Formula As String
    Dim Unit As String
  End Structure

  Public Structure tsFlexProperties
    Dim sSys As tsSys
    Dim sSysIni As tsSysIni
    Dim sADC() As tsADCConfig
    Dim sCalc() As tsCalc
    Dim sAlert() As tsAlert
    Dim sDAC() As tsDACConfig
    Dim sFormula As tsFormula
  End Structure

  Public Structure tsFlexStatus
    Dim SerialNumber As String
    Dim InterfaceType As String
    Dim Version As String
    Dim DeviceLock As Boolean
    Dim OutputType() As eOutputType
  End Structure

  Public Structure tsProbeStatus
    Dim SerialNumber As String
    Dim Version As String
  End Structure

  Private Const PROBES As Integer = 4
  Private Const OUTPUTS As Integer = 3
  Private Const BLOCK_LENGTH As Integer = 8 + PROBES * (59 + 2 + 39) + OUTPUTS * 9 + 118 + 49
  Private Const STATUS_LENGTH As Integer = 27 + OUTPUTS

  Private Const WRITE_PROPERTIES As Byte = 10
  Private Const READ_PROPERTIES As Byte = 11
  Private Const READ_STATUS As Byte = 3
  Private Const WRITE_LANGUAGE As Byte = 18

  ''' <summary>Reads the property block and the status of the instrument.</summary>
  Public Shared Function ReadProperties(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByRef Data As tsFlexProperties, ByRef Status As tsFlexStatus) As Command.eCode
    Dim Answer As BinaryProtocol.tsProtocol
    Dim Result As Command.eCode = Cmd.SendCommand(Settings, ID, Address, READ_PROPERTIES, 0, Nothing, Answer, 1000)
    If Result <> Command.eCode.SUCCESS Then Return Result
    If Answer.Data.Length < BLOCK_LENGTH Then Return Command.eCode.LENGTH_ERROR
    Data = Decode(Answer.Data)
    Result = Cmd.SendCommand(Settings, ID, Address, READ_PROPERTIES, 1, Nothing, Answer, 1000)
    If Result <> Command.eCode.SUCCESS Then Return Result
    If Answer.Data.Length < STATUS_LENGTH Then Return Command.eCode.LENGTH_ERROR
    Status.SerialNumber = TextOf(Answer.Data, 0, 10)
    Status.InterfaceType = TextOf(Answer.Data, 10, 8)
    Status.Version = TextOf(Answer.Data, 18, 8)
    Status.DeviceLock = Answer.Data(26) = 1
    ReDim Status.OutputType(OUTPUTS - 1)
    For i As Integer = 0 To OUTPUTS - 1
      Status.OutputType(i) = CType(Answer.Data(27 + i), eOutputType)
    Next
    Return Command.eCode.SUCCESS
  End Function

  ''' <summary>Serial number and version of probe Probe (0..3).</summary>
  Public Shared Function ReadProbeStatus(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal Probe As Integer, ByRef Status As tsProbeStatus) As Command.eCode
    Dim Answer As BinaryProtocol.tsProtocol
    Dim Result As Command.eCode = Cmd.SendCommand(Settings, ID, Address, READ_STATUS, CByte(Probe), Nothing, Answer, 1000)
    If Result = Command.eCode.SUCCESS Then
      Status.SerialNumber = TextOf(Answer.Data, 0, 10)
      Status.Version = TextOf(Answer.Data, 10, 8)
    End If
    Return Result
  End Function

  ''' <summary>Sends a language file to the display of the instrument (as HygroLogNT.WriteLanguage).</summary>
  Public Shared Function WriteLanguage(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal FileName As String) As Command.eCode
    Return Cmd.WriteLanguage(Settings, ID, Address, FileName)
  End Function

  ''' <summary>
  ''' Loads a property file: the property block as the instrument sends it, of its length and with
  ''' the unit ID of a Flex first; any other file is refused.
  ''' </summary>
  Public Shared Function LoadProperties(ByVal FileName As String, ByRef Data As tsFlexProperties) As Boolean
    Try
      If Not File.Exists(FileName) Then Return False
      Dim Block() As Byte = File.ReadAllBytes(FileName)
      If Block.Length <> BLOCK_LENGTH OrElse DeviceSettings.GetDeviceDriverName(Chr(Block(0)), 0) <> "HygroFlex" Then Return False
      Data = Decode(Block)
      Return True
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return False
    End Try
  End Function

  ''' <summary>Saves the properties to a file in the format LoadProperties reads.</summary>
  Public Shared Function SaveProperties(ByVal FileName As String, ByVal Data As tsFlexProperties) As Boolean
    Try
      File.WriteAllBytes(FileName, Encode(Data))
      Return True
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return False
    End Try
  End Function

  Private Shared Function Decode(ByVal Block() As Byte) As tsFlexProperties
    Dim Data As New tsFlexProperties
    Dim p As Integer = 0
    With Data.sSys.sSysConf
      .RS_ID = Chr(Block(0))
      .Bits1 = Block(1)
      .Bits2 = Block(2)
      .DAC = Block(3)
      .DIO = Block(4)
      .ADC = Block(5)
      .Calc = Block(6)
    End With
    Data.sSysIni.Address = Block(7)
    p = 8
    ReDim Data.sADC(PROBES - 1), Data.sCalc(PROBES - 1), Data.sAlert(PROBES - 1), Data.sDAC(OUTPUTS - 1)
    For i As Integer = 0 To PROBES - 1
      With Data.sADC(i)
        .ProbeTyp = CType(Block(p), eFlexProbeType)
        .UnitType = CType(Block(p + 1), eUnitType)
        .Unit2Type = CType(Block(p + 2), eUnitType)
        .Voltage_Low = BitConverter.ToSingle(Block, p + 3)
        .Voltage_High = BitConverter.ToSingle(Block, p + 7)
        .Range_Low = BitConverter.ToSingle(Block, p + 11)
        .Range_High = BitConverter.ToSingle(Block, p + 15)
        .Voltage2_Low = BitConverter.ToSingle(Block, p + 19)
        .Voltage2_High = BitConverter.ToSingle(Block, p + 23)
        .Range2_Low = BitConverter.ToSingle(Block, p + 27)
        .Range2_High = BitConverter.ToSingle(Block, p + 31)
        .Unit = TextOf(Block, p + 35, 8)
        .Prefix = TextOf(Block, p + 43, 4)
        .Description = TextOf(Block, p + 47, 12)
      End With
      p += 59
      Data.sCalc(i).Calculation = Block(p)
      Data.sCalc(i).PressureChannel = Block(p + 1)
      p += 2
      With Data.sAlert(i)
        .HumiEnable = Block(p) <> 0
        .HumiLow = BitConverter.ToSingle(Block, p + 1)
        .HumiHigh = BitConverter.ToSingle(Block, p + 5)
        .HumiHysterese = BitConverter.ToSingle(Block, p + 9)
        .TempEnable = Block(p + 13) <> 0
        .TempLow = BitConverter.ToSingle(Block, p + 14)
        .TempHigh = BitConverter.ToSingle(Block, p + 18)
        .TempHysterese = BitConverter.ToSingle(Block, p + 22)
        .CalcEnable = Block(p + 26) <> 0
        .CalcLow = BitConverter.ToSingle(Block, p + 27)
        .CalcHigh = BitConverter.ToSingle(Block, p + 31)
        .CalcHysterese = BitConverter.ToSingle(Block, p + 35)
      End With
      p += 39
    Next
    For i As Integer = 0 To OUTPUTS - 1
      Data.sDAC(i).DataChannel = CType(Block(p), eDataChannel)
      Data.sDAC(i).Range_Low = BitConverter.ToSingle(Block, p + 1)
      Data.sDAC(i).Range_High = BitConverter.ToSingle(Block, p + 5)
      p += 9
    Next
    With Data.sFormula
      .AlertEnable = Block(p) <> 0
      .AlertLow = BitConverter.ToSingle(Block, p + 1)
      .AlertHigh = BitConverter.ToSingle(Block, p + 5)
      .AlertHysterese = BitConverter.ToSingle(Block, p + 9)
      .Enable = Block(p + 13) <> 0
      .Formula = TextOf(Block, p + 14, 100)
      .Unit = TextOf(Block, p + 114, 4)
    End With
    p += 118
    With Data.sSysIni
      .Description = TextOf(Block, p, 30)
      .PressureConstant = BitConverter.ToSingle(Block, p + 30)
      .CalcBase = Block(p + 34)
      .Language = Block(p + 35)
      .UnitHumidity = Block(p + 36)
      .UnitTemperature = Block(p + 37)
      .UnitPressure = Block(p + 38)
      .UnitEnthalpie = Block(p + 39)
      .UnitConcentration = Block(p + 40)
      .UnitAbsHumi = Block(p + 41)
      .DisplayAccuracy = Block(p + 42)
      .DisplayCalcAccuracy = Block(p + 43)
      .DisplayMode = Block(p + 44)
      .DisplayTrend = Block(p + 45) <> 0
      .DisplayAutoChange = Block(p + 46) <> 0
      .MenuLock = Block(p + 47) <> 0
      .Baudrate = CType(Block(p + 48), eBaudrate)
    End With
    Return Data
  End Function

  ''' <summary>Writes the property block (command 10) back to the instrument.</summary>
  Public Shared Function WriteProperties(ByVal Settings As Protocol.tsCommSettings, ByVal ID As Char, ByVal Address As Byte, ByVal Data As tsFlexProperties) As Command.eCode
    Dim Answer As BinaryProtocol.tsProtocol
    Return Cmd.SendCommand(Settings, ID, Address, WRITE_PROPERTIES, 0, Encode(Data), Answer, 2000)
  End Function

  ''' <summary>The property block of Data, in the layout that Decode reads.</summary>
  Private Shared Function Encode(ByVal Data As tsFlexProperties) As Byte()
    Dim Block(BLOCK_LENGTH - 1) As Byte
    With Data.sSys.sSysConf
      Block(0) = CByte(AscW(.RS_ID) And &HFF)
      Block(1) = .Bits1
      Block(2) = .Bits2
      Block(3) = .DAC
      Block(4) = .DIO
      Block(5) = .ADC
      Block(6) = .Calc
    End With
    Block(7) = Data.sSysIni.Address
    Dim p As Integer = 8
    For i As Integer = 0 To PROBES - 1
      Dim ADC As tsADCConfig = If(Data.sADC Is Nothing, New tsADCConfig, Data.sADC(i))
      Block(p) = CByte(ADC.ProbeTyp)
      Block(p + 1) = CByte(ADC.UnitType)
      Block(p + 2) = CByte(ADC.Unit2Type)
      PutSingles(Block, p + 3, ADC.Voltage_Low, ADC.Voltage_High, ADC.Range_Low, ADC.Range_High, ADC.Voltage2_Low, ADC.Voltage2_High, ADC.Range2_Low, ADC.Range2_High)
      PutText(Block, p + 35, ADC.Unit, 8)
      PutText(Block, p + 43, ADC.Prefix, 4)
      PutText(Block, p + 47, ADC.Description, 12)
      p += 59
      Dim Calc As tsCalc = If(Data.sCalc Is Nothing, New tsCalc, Data.sCalc(i))
      Block(p) = CByte(Calc.Calculation)
      Block(p + 1) = CByte(Calc.PressureChannel)
      p += 2
      Dim Alert As tsAlert = If(Data.sAlert Is Nothing, New tsAlert, Data.sAlert(i))
      Block(p) = CByte(If(Alert.HumiEnable, 1, 0))
      PutSingles(Block, p + 1, Alert.HumiLow, Alert.HumiHigh, Alert.HumiHysterese)
      Block(p + 13) = CByte(If(Alert.TempEnable, 1, 0))
      PutSingles(Block, p + 14, Alert.TempLow, Alert.TempHigh, Alert.TempHysterese)
      Block(p + 26) = CByte(If(Alert.CalcEnable, 1, 0))
      PutSingles(Block, p + 27, Alert.CalcLow, Alert.CalcHigh, Alert.CalcHysterese)
      p += 39
    Next
    For i As Integer = 0 To OUTPUTS - 1
      Dim DAC As tsDACConfig = If(Data.sDAC Is Nothing, New tsDACConfig, Data.sDAC(i))
      Block(p) = CByte(DAC.DataChannel)
      PutSingles(Block, p + 1, DAC.Range_Low, DAC.Range_High)
      p += 9
    Next
    With Data.sFormula
      Block(p) = CByte(If(.AlertEnable, 1, 0))
      PutSingles(Block, p + 1, .AlertLow, .AlertHigh, .AlertHysterese)
      Block(p + 13) = CByte(If(.Enable, 1, 0))
      PutText(Block, p + 14, .Formula, 100)
      PutText(Block, p + 114, .Unit, 4)
    End With
    p += 118
    With Data.sSysIni
      PutText(Block, p, .Description, 30)
      PutSingles(Block, p + 30, .PressureConstant)
      Block(p + 34) = .CalcBase
      Block(p + 35) = .Language
      Block(p + 36) = .UnitHumidity
      Block(p + 37) = .UnitTemperature
      Block(p + 38) = .UnitPressure
      Block(p + 39) = .UnitEnthalpie
      Block(p + 40) = .UnitConcentration
      Block(p + 41) = .UnitAbsHumi
      Block(p + 42) = .DisplayAccuracy
      Block(p + 43) = .DisplayCalcAccuracy
      Block(p + 44) = .DisplayMode
      Block(p + 45) = CByte(If(.DisplayTrend, 1, 0))
      Block(p + 46) = CByte(If(.DisplayAutoChange, 1, 0))
      Block(p + 47) = CByte(If(.MenuLock, 1, 0))
      Block(p + 48) = CByte(.Baudrate)
    End With
    Return Block
  End Function

  Private Shared Sub PutSingles(ByVal Block() As Byte, ByVal Index As Integer, ByVal ParamArray Values() As Single)
    For i As Integer = 0 To Values.Length - 1
      Array.Copy(BitConverter.GetBytes(Values(i)), 0, Block, Index + i * 4, 4)
    Next
  End Sub

  Private Shared Sub PutText(ByVal Block() As Byte, ByVal Index As Integer, ByVal Text As String, ByVal Length As Integer)
    Dim Bytes() As Byte = System.Text.Encoding.Default.GetBytes(If(Text, ""))
    Array.Copy(Bytes, 0, Block, Index, Math.Min(Length, Bytes.Length))
  End Sub

  ''' <summary>Text of Length bytes; a zero byte ends it.</summary>
  Private Shared Function TextOf(ByVal Block() As Byte, ByVal Index As Integer, ByVal Length As Integer) As String
    Dim Text As String = System.Text.Encoding.Default.GetString(Block, Index, Math.Min(Length, Block.Length - Index))
    If Text.Contains(ChrW(0)) Then Text = Text.Substring(0, Text.IndexOf(ChrW(0)))
    Return Text.TrimEnd
  End Function

End Class

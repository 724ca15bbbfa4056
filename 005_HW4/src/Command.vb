' Defines, as nested types of the partial Command class, the enumerations and records that carry
' an instrument's codes, settings, status and readings. Most members are plain data records; only
' the alarm-status types hold logic. tsAlarmValueStatus keeps three alarm flags per value and
' turns them into one level or into a colour taken from Var.INI.AlarmSettings. tsMeasurement
' collects those flags from its probes, relays and tsAlert and reduces them to a single level and
' colour. Every type here except DirectoryEntry is a value type, so a copy carries its own flags
' but still shares any array it holds.
Imports System.Drawing
Imports System.ComponentModel

Partial Public Class Command

#Region "Definition"

  ''' <summary>
  ''' OPTION_NONE is 0, so a new tsStatus or tsMeasurement reports no option until its OptionType
  ''' field is set.
  ''' </summary>
  Public Enum eOptionType
    OPTION_NONE
    OPTION_DIO
    OPTION_PT100
    OPTION_RELAIS
  End Enum

  ''' <summary>
  ''' VALID is 0 and is therefore the state of a new tsValueStatus. ALERT (64) and LOGGING (128) are
  ''' single bits clear of the sequential states 0 to 3, so either can be OR-ed onto a state without
  ''' colliding with it.
  ''' </summary>
  Public Enum eValueStatus
    VALID
    NOT_UPDATED
    NOT_VISIBLE
    NOT_VALID
    ALERT = 64
    LOGGING = 128
  End Enum

  Public Enum eProbeStatus
    VALID
    NOT_ENABLED
    NOT_PRESENT
  End Enum

  Public Enum eBattType
    BATTERY
    ACCU
  End Enum

  Public Enum eAdjustUnit
    TEMPERATURE
    HUMIDITY
    HUMIDITY_RHS
  End Enum

  Public Enum eAdjustMode
    SINGLE_POINT
    MULTIPLE_POINT
  End Enum

  ''' <summary>
  ''' Values run in declaration order from 0 to STS at 19. A zero-filled tsProbeSettings or
  ''' tsProbeStatus therefore reads as the first member, not as DISABLED (5) or NO_PROBE_CONNECTED
  ''' (6).
  ''' </summary>
  Public Enum eProbeType
    HYGROCLIP
    ANALOG
    PRESSURE
    THIRDPARTY
    THIRDPARTY2
    DISABLED
    NO_PROBE_CONNECTED
    SENSIRION
    PT100
    DIGITAL_INPUT
    ANALOG_HUMI_TEMP
    FORMULA_RESULT
    HYGROCLIP2
    LOWDP
    AZHL
    AZTL
    GPFG2_CO2
    GP_CO2
    AWTHERM_TEMPSETPOINT
    STS
  End Enum


  ''' <summary>
  ''' MAX is 0, so a new tsLoggConfig starts with that interval.
  ''' </summary>
  Public Enum eNewFileIntervall
    MAX
    HOUR
    DAY
    WEEK
    MONTH
  End Enum

  Public Enum eFileMode
    TEXT
    BINARY
  End Enum

  ''' <summary>
  ''' STOPPED is 0, so a new tsProbeStatus or tsDISttatus reads as not logging.
  ''' </summary>
  Public Enum eLoggStatus
    [STOPPED]         'eStat
    [STARTED]         'eStart
    [LOGGING]         'eStart2
  End Enum

  ''' <summary>
  ''' UNIT_NONE is fixed at 0 and the rest follow it up to UNIT_CO2_PPM at 14. tsUnits, tsProperties
  ''' and tsProbeSettings.PressureUnit all store this type, so a zeroed record carries no unit.
  ''' </summary>
  Public Enum eUnit
    UNIT_NONE = 0
    UNIT_HUMI
    UNIT_HUMI_AW
    UNIT_C
    UNIT_F
    UNIT_hPA
    UNIT_InHG
    UNIT_PSI
    UNIT_kJkg
    UNIT_BTUlb
    UNIT_gm3
    UNIT_grft3
    UNIT_gkg
    UNIT_grlb
    UNIT_CO2_PPM
  End Enum

  ''' <summary>
  ''' CALC_NONE is 0 and CALC_HUMI is 11. eCalculation.noCalc is tied to the 0, so the two enums
  ''' agree on what a new record means.
  ''' </summary>
  Public Enum eCalculations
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
    CALC_HUMI
  End Enum

  ''' <summary>eCalculations under its short name; noCalc is CALC_NONE.</summary>
  Public Enum eCalculation
    noCalc = eCalculations.CALC_NONE
  End Enum

  ''' <summary>
  ''' NO_TREND is 0, so a new tsValueStatus shows no trend.
  ''' </summary>
  Public Enum eTrend
    NO_TREND
    TREND_DOWN
    TREND_UP
    TREND_STABLE
  End Enum

  ''' <summary>
  ''' User events of the screens, as the numbers of [Event.Messages]: a protocol file was written
  ''' (264) and its checksum (266), as the other adjust screens log them.
  ''' </summary>
  Public Enum eFormsName
    EXPORT_ADJ_PROTOCOOL = 264
    EXPORT_ADJ_PROTOCOOL_CHK = 266
  End Enum

  ''' <summary>
  ''' Each menu has a fixed hex value. tsMFG.Menu holds a list of these values.
  ''' </summary>
  Public Enum eMenu
    NONE = &H0               ' if no menu is selected
    INSTRUMENT_INFO = &H1    ' serialnumber, firmware, battery, signal, temperature, sql
    PROBE_INFO = &H2         ' Sensor value, current value, ID, status, gilden, prozent
    OPTION_INFO = &H3        ' Optionstyp ,Input, output
    SETTINGS = &H4           ' All settings of probes, displayL Lock, UART, battery accu
    ADJUST = &H5             ' Adjust menu
    RECORD_DATA = &H6        ' Start logging, stop logging, reset 100%, new file
    VIEW_DATA = &H7          ' Only at logg user data view on display
    REMOTE_CONNECT = &H8
    RESERVE1 = &H9         ' Logging values num 1
    RESERVE2 = &HA         ' Logging values num 2
  End Enum

  ''' <summary>
  ''' The codes fall into bands set by explicit anchors: results from 0, warnings from 64,
  ''' communication errors from 100 and device errors from 128. Members without a value take the
  ''' previous value plus one, so inserting a member inside a band shifts every later number in that
  ''' band.
  ''' </summary>
  Public Enum eCode As Integer
    SUCCESS = 0
    ''' <summary>
    ''' MESSAGE_LEVEL is 1, and the band runs to OPTION_STATUS_CHANGED at 13.
    ''' </summary>
    MESSAGE_LEVEL
    BEGIN_OF_FILE
    END_OF_FILE
    FILE_EMPTY
    DIO_TEMP_ONLY
    DIO_HUMI_ONLY
    ADJUST_STARTED
    ADJUST_SUCCESS
    DATA_RECEIVED
    NO_DATA_RECEIVED
    MESSAGE_RECEIVED
    MESSAGE_FORWARDED
    OPTION_STATUS_CHANGED

    WARNING_LEVEL = 64
    ''' <summary>
    ''' NEW_CARD is 65, and the warning band ends with WRITE_LOCK at 72.
    ''' </summary>
    NEW_CARD
    DATA_LOSS_WARNING
    FILE_READ_IN_PROGRESS
    COMMAND_DELAYED
    DIO_MEASURE_WAIT
    DIO_MEASURE_IN_PROGRESS
    DIO_WRITE_IN_PROGRESS
    WRITE_LOCK

    UNDEFINED = 100
    ''' <summary>
    ''' TIMEOUT_ERROR is 101, and the band counts on to UNKNOWN_ERROR at 108.
    ''' </summary>
    TIMEOUT_ERROR
    DATA_ERROR
    CRC_ERROR
    LENGTH_ERROR
    COMMAND_ERROR
    COMPORT_ERROR
    COMSETTINGS_ERROR
    UNKNOWN_ERROR

    ERROR_LEVEL = 128
    ''' <summary>
    ''' FORMAT_UNKNOWN is 129. The blank lines below do not reset the count, so the values run
    ''' without a break down to PASSWORD_ERROR at 181.
    ''' </summary>
    FORMAT_UNKNOWN
    FILE_NOT_FOUND
    FILE_NOT_CLOSED
    FILE_NOT_OPEN
    FILE_NOT_OPEN_FOR_READ
    FILE_NOT_OPEN_FOR_WRITE
    FILE_NOT_RESERVED
    DIR_NOT_OPEN
    DIR_INDEX_INVALID
    FAT_SECTOR_INVALID
    FILENAME_PRESENT
    FILENAME_INVALID
    CLUSTER_INVALID
    SECTOR_INVALID
    MODE_INVALID
    ROOTDIR_FULL
    DISK_FULL
    COMPARE_FAIL
    NO_CARD
    CARD_REMOVED
    FLASH_NOT_READY

    ''' <summary>
    ''' Still counting from ERROR_LEVEL, OPEN_MODE_INVALID is 150.
    ''' </summary>
    OPEN_MODE_INVALID
    ERR_UART_SETTINGS
    ERR_UART_BUF_EMPTY
    ERR_ARGUMENT_INVALID
    ERR_UART_ADDRESS_INVALID
    ERR_PROT_BUF_OVF

    DIO_NO_STARTPULSE
    DIO_CHECKSUM_ERROR
    DIO_NOT_OPEN
    DIO_NOT_CLOSED
    DIO_PROBE_INVALID
    EEPROM_NOT_READY
    ERR_CRC
    ERR_INVALID_DATALENGTH
    DATA_LOSS

    ADJ_DIFF_TO_BIG
    ADJ_TEMP_INVALID
    ADJ_OVERFLOW

    DIO_COMMAND_INVALID
    DIO_LENGTH_ERROR

    I2C_NOT_OPEN
    I2C_NOT_CLOSED
    I2C_ACKNOWLEDGE_FAIL

    OPTION_TIMEOUT
    OPTION_CRC_ERROR
    OPTION_DATA_ERROR

    DISPLAY_NOT_AVAILABLE
    REMOTE_TIMEOUT
    REMOTE_DATA_ERROR

    ADJ_REF_INVALID
    KEY_TEST_ERROR
    PASSWORD_ERROR

    ''' <summary>
    ''' The port errors take the numbers that IxlaVia's protocols give them, after UNKNOWN_ERROR.
    ''' </summary>
    TCP_CONNECTION_BUSY = 109
    ''' <summary>
    ''' With these explicit values, no code in the enum repeats a number, because 109 to 111 fall in
    ''' the free gap between UNKNOWN_ERROR (108) and ERROR_LEVEL (128).
    ''' </summary>
    PORT_BUSY = 110
    IP_PING_ERROR = 111
  End Enum

  ''' <summary>
  ''' Events count up from FDA_INIT at 0 to FDA_ILLEGAL at 53, then jump to the explicit anchors 71
  ''' and 100. A tsFDA with no code set therefore reads as FDA_INIT.
  ''' </summary>
  Public Enum eFDA
    FDA_INIT
    FDI_NEW_INSTRUMENT
    FDA_POWERUP
    FDA_WATCHDOG_OVERFLOW
    FDA_WRITE_PROPERTIES
    FDA_WRITE_LOGG_CONFIG

    FDA_REMOVE_FLASHCARD
    FDA_REMOVE_FLASHCARD_WHILE_WRITING
    FDA_INSERT_FLASHCARD
    FDA_FLASHCARD_FULL
    FDA_NEW_FLASHCARD

    FDA_HUMI_ADJUST
    FDA_TEMP_ADJUST
    FDA_START_LOGGING
    FDA_TERMINATE_LOGGING
    FDA_END_LOGGING

    FDA_MEASURE_ALERT
    FDA_NEW_BATTERY
    FDA_LOW_BATTERY
    FDA_EMPTY_BATTERY
    FDA_START_CHARGE_ACCU
    FDA_STOP_CHARGE_ACCU

    FDA_MFG_COMMAND
    FDA_SERVICE_COMMAND
    FDA_DATA_LOSS_NO_CARD
    FDA_DATA_LOSS_CARD_NOT_READY

    FDA_NEW_DIO_PROBE
    FDA_NEW_S_PROBE
    FDA_NO_PROBE

    FDA_POWER_OFF
    FDA_POWER_SUPPLY_DETECTED
    FDA_POWER_SUPPLY_REMOVED

    FDA_CONFIRM_ALERT
    FDA_OPTION_POWERUP

    FDA_ADJUST_TIME
    FDA_MENU_ACCU_SELECTED
    FDA_MENU_BATTERY_SELECTED
    FDA_MENU_BLUETOOTH_ACTIVATED
    FDA_MENU_PRESSURE_CONST_CHANGED
    FDA_MENU_UNITS_CHANGED
    FDA_MENU_ADDRES_CHANGED
    FDA_MENU_BAUDRATE_CHANGED
    FDA_DOCK_WRITE_PROPERTIES
    FDA_DOCK_WRITE_LOGG_CONFIG
    FDA_PROG_ADDRES
    FDA_CLEAR_EEPROM
    FDA_NO_OPTION
    FDA_NEW_OPTION
    FDA_WRITE_LANGUAGE

    FDA_PROGRAM_LOGGING
    FDA_RELAY_ON
    FDA_RELAY_OFF

    FDA_CLEAR
    ''' <summary>
    ''' This is 53. Numbers 54 to 70 have no member, so converting one of them to eFDA gives a value
    ''' that has no name.
    ''' </summary>
    FDA_ILLEGAL

    DI_ALARM = 71                      '= 71
    DI_ALARM_END                       '= 72
    RELAY_ALARM                        '= 73
    RELAY_ALARM_END                    '= 74
    POWERUP                            '= 75
    WATCHDOG                           '= 76
    WRITE_CONFIG                       '= 77
    ADJUST_TIME1                       '= 78
    ADJUST_TIME2                       '= 79
    CHANGE_ADDRESS                     '= 80
    WRITE_MFG                          '= 81
    DELETE_EVENTS                      '= 82
    DELETE_EEPROM                      '= 83
    TESTMODE_START                     '= 84
    TESTMODE_STOP                      '= 85
    RESET                              '= 86   later

    ''' <summary>
    ''' PROBE1 to PROBE8 take 100 to 107, FDA_LAST_CHANGE_PROPERIES is 108 and FDA_LAST_CHANGE_TIME
    ''' is 109.
    ''' </summary>
    FDA_LAST_CHANGE_PROBE1 = 100
    FDA_LAST_CHANGE_PROBE2
    FDA_LAST_CHANGE_PROBE3
    FDA_LAST_CHANGE_PROBE4
    FDA_LAST_CHANGE_PROBE5
    FDA_LAST_CHANGE_PROBE6
    FDA_LAST_CHANGE_PROBE7
    FDA_LAST_CHANGE_PROBE8
    FDA_LAST_CHANGE_PROPERIES
    FDA_LAST_CHANGE_TIME
  End Enum

#End Region

#Region "Structure"

  ' from MFG command reply and
  Public Structure tsMFG
    Dim SerialNumber As String
    Dim ID_Char As Char
    Dim ID_Code As Byte
    Dim Name As String
    Dim ADC_Ref As Integer
    Dim FactorUBatt As Integer
    Dim FactorUDC As Integer
    Dim Probe1Enable As Boolean
    Dim Probe2Enable As Boolean
    Dim Probe3Enable As Boolean
    ''' <summary>
    ''' Array fields in a Structure start as Nothing and must be allocated before indexing. Copying
    ''' the structure copies only the array reference, so both copies share the same array.
    ''' </summary>
    Dim Menu() As eMenu
    Dim ProductionDate As Date
    Dim ProgrammingDate As Date
    Dim ProgrammingFile As String
  End Structure

  ''' <summary>
  ''' A new instance reads as STOPPED, TEXT and the probe type with value 0, and its dates are
  ''' Date.MinValue.
  ''' </summary>
  Public Structure tsProbeStatus
    Dim LoggStatus As eLoggStatus
    Dim FileMode As eFileMode
    Dim SerialNumber As Long
    Dim Version As String
    Dim FileNumber As Integer
    Dim FileName As String

    Dim LastAdjustDate As Date
    Dim LastAdjustId As Long
    Dim LastScaleDate As Date
    Dim LastScaleId As Long
    Dim ProbeType As eProbeType

  End Structure

  ''' <summary>
  ''' Holds the same log-file fields as tsProbeStatus, without serial, version or adjust data.
  ''' </summary>
  Public Structure tsDISttatus
    Dim LoggStatus As eLoggStatus
    Dim FileMode As eFileMode
    Dim FileNumber As Integer
    Dim FileName As String
  End Structure

  Public Structure tsDigitalInput
    Dim Value As Boolean
    Dim Status As tsValueStatus
    Dim Description As String
  End Structure

  ''' <summary>
  ''' The three flags are independent, and any combination of them can be set at once. The methods
  ''' below derive a single level or colour from them, with high taking precedence over medium and
  ''' medium over low.
  ''' </summary>
  Public Structure tsAlarmValueStatus
    Public LowAlertActive As Boolean
    Public MidAlertActive As Boolean
    Public HighAlertActive As Boolean
    ''' <summary>
    ''' Each flag is OR-ed, so passing False never clears a flag that is already set; only a new
    ''' instance or a direct assignment resets it. Any level other than LOW, MEDIUM or HIGH, for
    ''' example NO_LEVEL, changes nothing. As a Structure method it changes only the instance it is
    ''' called on, not a copy of it.
    ''' </summary>
    Public Sub Update(eAlarmLevel As Alarm.eAlarmLevel, active As Boolean)
      Select Case eAlarmLevel
        Case Alarm.eAlarmLevel.LOW
          Me.LowAlertActive = Me.LowAlertActive Or active
        Case Alarm.eAlarmLevel.MEDIUM
          Me.MidAlertActive = Me.MidAlertActive Or active
        Case Alarm.eAlarmLevel.HIGH
          Me.HighAlertActive = Me.HighAlertActive Or active
      End Select
    End Sub

    Public Function HasAnyAlert() As Boolean
      Return Me.LowAlertActive Or _
             Me.MidAlertActive Or _
             Me.HighAlertActive
    End Function

    ''' <summary>
    ''' The settings hold colours as Integer ARGB values, and the checks run from low to high so
    ''' that a later match overrides an earlier one. For example, with Low and High both set, the
    ''' result is HighPriorityColor.
    ''' </summary>
    Public Function GetAlarmColor(defaultColor As Color) As Color
      Dim argb As Integer = defaultColor.ToArgb
      If Me.LowAlertActive Then argb = Var.INI.AlarmSettings.LowPriorityColor
      If Me.MidAlertActive Then argb = Var.INI.AlarmSettings.MidPriorityColor
      If Me.HighAlertActive Then argb = Var.INI.AlarmSettings.HighPriorityColor
      ' When no flag is set, the default goes through ToArgb and FromArgb. The result has the
      ' default's ARGB value but not its known-colour identity, so an = test against
      ' Color.Transparent does not match it, while comparing ToArgb values does.
      Return Color.FromArgb(argb)
    End Function

    Public Function GetAlarmColor() As Color
      Return GetAlarmColor(Color.Transparent)
    End Function

    ''' <summary>
    ''' Follows the same last-wins order as GetAlarmColor: Low and Medium set gives MEDIUM, and no
    ''' flag set gives NO_LEVEL. tsMeasurement.GetHighestReleasedAlarm calls this for every status
    ''' it inspects.
    ''' </summary>
    Public Function GetHighestAlert() As Alarm.eAlarmLevel
      Dim result = Alarm.eAlarmLevel.NO_LEVEL
      If Me.LowAlertActive Then result = Alarm.eAlarmLevel.LOW
      If Me.MidAlertActive Then result = Alarm.eAlarmLevel.MEDIUM
      If Me.HighAlertActive Then result = Alarm.eAlarmLevel.HIGH
      Return result
    End Function
  End Structure

  ''' <summary>
  ''' Holds up to three readings (Value1, Value2 and the calculated value). Each reading has its own
  ''' unit text and tsValueStatus, and only the AlertStatus inside those three statuses feeds the
  ''' instrument-wide alarm level.
  ''' </summary>
  Public Structure tsProbeMeasurementValues
    Dim Value1 As Single
    Dim Value2 As Single
    Dim CalcValue As Single

    Dim CalcPrefix As String
    Dim Value1Unit As String
    Dim Value2Unit As String
    Dim CalcUnit As String

    Dim Value1Status As tsValueStatus
    Dim Value2Status As tsValueStatus
    Dim CalcStatus As tsValueStatus

    Dim Type As eProbeType
    Dim Calculation As eCalculations
    Dim Description As String
    Dim SerialNumber As String

    Dim HumiMetric As Single
    Dim TempMetric As Single
    Dim CalcMetric As Single
    Dim HumiSimulator As Boolean
    Dim TempSimulator As Boolean
    Dim SensorQualityAlarm As Boolean
    Dim ProbeModel As Integer
    Dim ProbeId As Char
  End Structure

  ''' <summary>
  ''' The Value state and the AlertStatus flags are kept apart. Setting eValueStatus.ALERT here does
  ''' not set any flag that GetHighestAlert or GetAlarmColor read.
  ''' </summary>
  Public Structure tsValueStatus
    Dim Value As eValueStatus
    Dim DeviceAlert As Boolean ' the device has an alert, but which one is not known
    Dim AlertStatus As tsAlarmValueStatus
    Dim Trend As eTrend
    Dim Logging As Boolean
  End Structure

  ''' <summary>
  ''' Each alarm source pairs a Device boolean with a tsAlarmValueStatus. GetHighestReleasedAlarm
  ''' reads all ten status fields but none of the Device booleans, IsHeating or IsCleaning, so those
  ''' do not affect the reported level or colour.
  ''' </summary>
  Public Structure tsAlert
    Dim DeviceMeasureAlert As Boolean ' the device has an alert, but which one is not known
    Dim MeasureAlertStatus As tsAlarmValueStatus

    Dim DeviceFDAAlert As Boolean ' the device has an FDA alert, but which one is not known
    Dim FDAAlertStatus As tsAlarmValueStatus

    Dim DeviceLowBattAlert As Boolean ' the device has an alert, but which one is not known
    Dim LowBattAlertStatus As tsAlarmValueStatus

    Dim DeviceFlashAlert As Boolean ' the device has an alert, but which one is not known
    Dim FlashAlertStatus As tsAlarmValueStatus

    Dim DevicePowerSupplyAlert As Boolean ' the device has an alert, but which one is not known
    Dim PowerSupplyAlertStatus As tsAlarmValueStatus

    Dim DeviceOptionMeasureAlert As Boolean ' the device has an alert, but which one is not known
    Dim OptionMeasureAlertStatus As tsAlarmValueStatus

    Dim DeviceHumiSimulator As Boolean ' the device has an alert, but which one is not known
    Dim HumiSimulatorAlertStatus As tsAlarmValueStatus

    Dim DeviceTempSimulator As Boolean ' the device has an alert, but which one is not known
    Dim TempSimulatorAlertStatus As tsAlarmValueStatus

    Dim DeviceSensorQuality As Boolean ' the device has a sensor quality alert, but which one is not known
    Dim SensorQualityAlertStatus As tsAlarmValueStatus

    Dim CommunicationAlertStatus As tsAlarmValueStatus

    Dim IsHeating As Boolean ' the device is heating its sensors
    Dim IsCleaning As Boolean ' the device is cleaning its sensors
  End Structure

  ''' <summary>
  ''' Probe and Relais start as Nothing, and GetHighestReleasedAlarm checks for this before looping
  ''' over them.
  ''' </summary>
  Public Structure tsMeasurement
    Dim Probe() As tsProbeMeasurementValues
    Dim SerialNumber As String
    Dim InstrumentName As String
    Dim FirmwareVersion As String
    Dim OptionType As eOptionType
    Dim Alert As tsAlert
    Dim Relais() As tsRelaisStatus
    Dim sUnits As tsUnits
    Dim DeviceID As Char
    Dim DeviceType As Integer
    Dim Address As Integer
    Dim Battery As Single
    Dim Signal As Single

    ''' <summary>
    ''' Combines the alarm levels of the whole measurement. With ignoreProbeAlarm set to True, it
    ''' leaves out both the probe readings and the relays and keeps only the instrument-wide
    ''' statuses in Alert.
    ''' </summary>
    Public Function GetHighestReleasedAlarm(ignoreProbeAlarm As Boolean) As Alarm.eAlarmLevel
      Dim eHighestReleasedAlarm = Alarm.eAlarmLevel.NO_LEVEL

      ' check probe alerts
      If Me.Probe IsNot Nothing AndAlso ignoreProbeAlarm = False Then
        ' Each probe adds three statuses: Value1, Value2 and the calculated value. An empty array
        ' runs the loop zero times.
        For ProbeIndex As Integer = 0 To Me.Probe.Length - 1
          ' Math.Max keeps the level with the larger underlying number. The result is the most
          ' severe level only as long as eAlarmLevel numbers rise from NO_LEVEL through LOW and
          ' MEDIUM to HIGH.
          eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Probe(ProbeIndex).Value1Status.AlertStatus.GetHighestAlert)
          eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Probe(ProbeIndex).Value2Status.AlertStatus.GetHighestAlert)
          eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Probe(ProbeIndex).CalcStatus.AlertStatus.GetHighestAlert)
        Next
      End If

      ' check relay alerts
      If Me.Relais IsNot Nothing AndAlso ignoreProbeAlarm = False Then
        ' This depends on ignoreProbeAlarm as well, so relay alarms drop out together with the
        ' probe alarms.
        For Relay As Integer = 0 To Me.Relais.Length - 1
          eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Relais(Relay).AlarmStatus.GetHighestAlert)
        Next
      End If

      ' check other alerts
      eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Alert.FDAAlertStatus.GetHighestAlert)
      ' Together with the FDA line above, these cover every tsAlarmValueStatus field in tsAlert,
      ' and they are read whatever ignoreProbeAlarm says.
      eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Alert.FlashAlertStatus.GetHighestAlert)
      eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Alert.HumiSimulatorAlertStatus.GetHighestAlert)
      eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Alert.LowBattAlertStatus.GetHighestAlert)
      eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Alert.MeasureAlertStatus.GetHighestAlert)
      eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Alert.OptionMeasureAlertStatus.GetHighestAlert)
      eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Alert.PowerSupplyAlertStatus.GetHighestAlert)
      eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Alert.SensorQualityAlertStatus.GetHighestAlert)
      eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Alert.TempSimulatorAlertStatus.GetHighestAlert)
      eHighestReleasedAlarm = Math.Max(eHighestReleasedAlarm, Me.Alert.CommunicationAlertStatus.GetHighestAlert)

      ' Worked example: a probe with Value2 at LOW and a relay at HIGH give HIGH, but with
      ' ignoreProbeAlarm set to True, only the Alert statuses count, and with no flag set there
      ' the result is NO_LEVEL.
      Return eHighestReleasedAlarm
    End Function
    ''' <summary>
    ''' Uses Color.Transparent as the default, so when no alarm is active the result is a fully
    ''' transparent colour.
    ''' </summary>
    Public Function GetHighestReleasedAlarmColor(ignoreProbeAlarm As Boolean) As Color
      Return GetHighestReleasedAlarmColor(ignoreProbeAlarm, Color.Transparent)
    End Function
    ''' <summary>
    ''' Unlike tsAlarmValueStatus.GetAlarmColor, this maps one combined level and only on an exact
    ''' match. NO_LEVEL, or any level other than the three named ones, returns the default's ARGB
    ''' value.
    ''' </summary>
    Public Function GetHighestReleasedAlarmColor(ignoreProbeAlarm As Boolean, defaultColor As Color) As Color
      Dim eHighestAlarm = Me.GetHighestReleasedAlarm(ignoreProbeAlarm)

      Dim argb As Integer = defaultColor.ToArgb
      If (eHighestAlarm = Alarm.eAlarmLevel.LOW) Then argb = Var.INI.AlarmSettings.LowPriorityColor
      If (eHighestAlarm = Alarm.eAlarmLevel.MEDIUM) Then argb = Var.INI.AlarmSettings.MidPriorityColor
      If (eHighestAlarm = Alarm.eAlarmLevel.HIGH) Then argb = Var.INI.AlarmSettings.HighPriorityColor
      Return Color.FromArgb(argb)
    End Function
  End Structure

  ''' <summary>
  ''' Probe and SavedTime are arrays and start as Nothing until they are filled.
  ''' </summary>
  Public Structure tsStatus
    Dim InstrumentName As String
    Dim SystemId As System.Char
    Dim ID_Code As Byte
    Dim SerialNumber As String
    Dim FirmwareRelease As String
    Dim CurrentTime As Date
    Dim CF_Size As Long
    Dim CF_Status As Boolean
    Dim BatteryVoltage As Integer
    Dim PowerSupplyDetected As Boolean
    Dim DisplayDetected As Boolean
    Dim OptionType As eOptionType           ' 0-No Option   1- DIO    2- DigiPt100
    Dim InterfaceType As Byte               ' Zero Option 1-DIO Option PT100
    Dim Address As Byte
    Dim BatteryCapacity As Long
    Dim BatterieType As eBattType

    Dim CF_Serial As String
    Dim Probe() As tsProbeStatus

    Dim DigitalInput As tsDISttatus
    Dim SavedTime() As Date
    Dim OptionFWRelease As String
    Dim OptionSerialNumber As String

    'Run Menu
    Dim DeviceLock As Boolean
  End Structure

  Public Structure tsInstrument
    Dim ID As Char
    Dim DeviceType As Integer
    Dim Address As Integer
    Dim SerialNumber As String
    Dim InstrumentName As String
    Dim DeviceTypeName As String
    Dim Baudrate As String
  End Structure

  ''' <summary>
  ''' Holds three alert groups, each with its own enable, low, high and hysteresis values, plus the
  ''' scaling and pressure settings of one probe. tsProperties.Probe holds one entry per probe.
  ''' </summary>
  Public Structure tsProbeSettings
    Dim ProbeType As eProbeType
    Dim Calc As eCalculations ' Calculation for type of Humidity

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

    Dim PressSource As Byte
    Dim PressureConst As Single

    Dim Description As String
    Dim LowVoltage As Single
    Dim HighVoltage As Single
    Dim LowRange As Single
    Dim HighRange As Single
    Dim Unit As String
    Dim PressureUnit As eUnit
    Dim SetupTime As Integer
    Dim Reserve() As Byte
  End Structure

  ' from ADJ command than insert in properties and write
  Public Structure tsAdjust
    Dim Probe As Byte
    Dim Mode As eAdjustMode
    Dim UnitSelect As eAdjustUnit
    Dim RefValue As Single
  End Structure

  ''' <summary>
  ''' A zeroed record reads as FDA_INIT, with Date.MinValue as its time stamp.
  ''' </summary>
  Public Structure tsFDA
    Dim Code As eFDA
    Dim Info As Byte
    Dim TimeStamp As Date
  End Structure

  Public Structure tsRelais
    ' switch on conditions
    Dim OnProbe1 As Integer
    Dim OnProbe2 As Integer
    Dim OnProbe3 As Integer
    Dim OnDigitalInput As Integer
    Dim OnHardware As Integer
    Dim OffReserve As Integer
    Dim OffConfig As Integer

    ''' <summary>
    ''' Weekdays is stored as a single Integer, and Starttime and Stoptime as Date values.
    ''' </summary>
    Dim Weekdays As Integer
    Dim Starttime As Date
    Dim Stoptime As Date

    Dim OnDelay As Integer ' orginal: "Dim ConfigDly As Integer"
    Dim OffDelay As Integer ' orginal: "Reserve As Integer"

    Dim Reserve() As Integer
  End Structure

  ''' <summary>
  ''' Mirrors the Unit fields of tsProperties in separate form. tsMeasurement carries a copy of it
  ''' as sUnits.
  ''' </summary>
  Public Structure tsUnits
    Dim Humidity As eUnit
    Dim HumidityString As String
    Dim Temperature As eUnit
    Dim Pressure As eUnit
    Dim Enthalpie As eUnit
    Dim AbsHumi As eUnit
    Dim Concentration As eUnit
  End Structure

  Public Structure tsOptionMFG
    Dim SerialNumber As String
    Dim Name As String
    Dim ProductionDate As Date
  End Structure

  Public Structure tsUserID
    Dim UserName As String
    Dim HW4ID As String
    Dim TimeStamp As Date
  End Structure

  ''' <summary>
  ''' Interval is stored as a Date rather than as a number or a TimeSpan.
  ''' </summary>
  Public Structure tsLoggConfig
    Dim StartTime As Date
    Dim StopTime As Date
    Dim Interval As Date
    Dim NewFileIntervall As eNewFileIntervall
    Dim SaveHumi As Boolean
    Dim SaveTemp As Boolean
    Dim SaveCalc As Boolean
    Dim NextNewFile As Date ' Date not shown on display menu, only write in Logg config
    'Text, user that start the logging process
    Dim UserText As String
    Dim HW4UserName As String
    Dim HW4ID As String
    Dim ConfigDate As Date
    Dim Reserve() As Byte
  End Structure

  ''' <summary>
  ''' Probe, Relais and all Reserve arrays are Nothing in a new instance. Copying the structure
  ''' copies the array references, so both copies share those arrays.
  ''' </summary>
  Public Structure tsProperties
    Dim UserData As String
    Dim SubDirectory As String
    Dim DeviceLockPassword As String
    Dim Usertext As String
    Dim LoggUserdata As Boolean ' Db field LogRes1
    Dim LoggfileMode As Byte
    Dim DeleteOldFiles As Byte
    Dim BuzzerAtKeyPress As Boolean
    Dim BuzzerAtAlert As Boolean
    Dim BuzzerAtError As Boolean
    Dim BuzzerFrequence As Integer
    Dim DisplayMode As Integer
    Dim DisplayAccuracy As Integer
    Dim DisplayProbeNr As Integer
    Dim DisplayInterval As Integer
    Dim DisplayTrend As Boolean
    Dim DisplayAutoSwitchMode As Boolean
    Dim DisplayAutoOff As Byte
    Dim DisplayTempCompensation As Byte
    Dim DisplayKontrast As Integer
    Dim BacklightMode As Integer
    Dim LedRedEnable As Boolean
    Dim LedRedHoldAlert As Boolean
    Dim LedGreenEnable As Boolean
    Dim EnablePowerSupplyAlert As Boolean
    Dim EnableLowBattAlert As Boolean
    Dim EnableFlashAlert As Boolean
    Dim KeyDisable As Boolean
    Dim KeyMenuReadOnly As Boolean
    Dim UartChksum As Byte
    Dim UartBaudrate As Byte
    Dim UartDatabits As Byte
    Dim UartStopbits As Byte
    Dim UartParity As Byte
    Dim UartTimeout As Integer
    Dim BluetoothPower As Byte

    Dim Probe() As tsProbeSettings ' 3*20=60 Bytes
    Dim Relais() As tsRelais
    Dim BattTyp As Integer ' selected Batterie- Typ
    Dim BattCapacity_unused As Integer
    Dim PowerOffEnable_unused As Boolean
    Dim AutoPowerOff_unused As Boolean
    Dim DateSeparator As Char
    Dim TimeSeparator As Char
    Dim DecimalSeparator As Char
    Dim DateFormat As Byte

    Dim Language_unused As Byte ' Init dauerhaft auf deutsch
    Dim UnitHumidity As eUnit
    Dim UnitHumidityString As String
    Dim UnitTemperature As eUnit
    Dim UnitPressure As eUnit
    Dim UnitEnthalpie As eUnit
    Dim UnitAbsHumi As eUnit
    Dim UnitConcentration As eUnit

    Dim HW4UserName As String
    Dim HW4ID As String
    Dim ProgramingDate As Date
    Dim Reserve1() As Byte
    Dim LogReserve1 As Byte
    Dim LogReserve2() As Byte
    Dim BuzzerReserve() As Byte
    Dim DisplayReserve() As Byte
    Dim KeyReserve() As Byte
    Dim UartReserve() As Byte
    Dim PowerReserve() As Byte
    Dim Reserve2() As Byte
    Dim Reserve3() As Byte
  End Structure

  ''' <summary>
  ''' GetHighestReleasedAlarm reads only AlarmStatus; Value, DeviceAlarm and Name do not affect the
  ''' alarm level.
  ''' </summary>
  Public Structure tsRelaisStatus
    Dim Value As Byte
    Dim DeviceAlarm As Boolean
    Dim AlarmStatus As Command.tsAlarmValueStatus
    Dim Name As String
  End Structure

  ''' <summary>
  ''' Status is 0 in a new instance, which is eCode.SUCCESS.
  ''' </summary>
  Public Structure tsFlashStatus
    Dim Status As eCode
    Dim Size As Long
    Dim FreeSpace As Long
    Dim Serialnumber As String
  End Structure

  ''' <summary>
  ''' This is a Class, unlike the records above, so an assignment passes a reference, and a change
  ''' made through one variable shows through every other variable that refers to the same entry.
  ''' </summary>
  Public Class DirectoryEntry
    Public FileName As String
    Public Size As Integer
    Public CreateTime As Date
    Public WriteTime As Date
    Public Description As String
  End Class
#End Region

End Class

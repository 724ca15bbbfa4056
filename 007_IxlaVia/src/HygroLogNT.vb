Imports System.IO
Imports System.Threading
Imports System.ComponentModel

Public Class HygroLogNT

	Inherits HygroLogBase

	'-----------------------------------------------------------------------------
    'Keys for UserData Dialog
    '----------------------------------------------------------------------------- 
    Private Const TitleUserData As String = "[UserData]"
    ''' <summary>
    ''' Section headers and key names of the text file written by WritePropertiesToFile and parsed
    ''' by ReadPropertiesFromFile. Both sides compare them with CompareTo, which is case-sensitive,
    ''' so changing the text of a key makes files written earlier lose that setting on load without
    ''' any error.
    ''' </summary>
    Private Const TitleProperties As String = "[Properties]"
    Private Const KeyUsertext As String = "Usertext"
    Private Const KeySubDirectory As String = "SubDirectory"
    Private Const KeyLoggUserdata As String = "LoggUserdata"
    Private Const KeyLoggfileMode As String = "LoggfileMode"
    Private Const KeyDeleteOldFiles As String = "DeleteOldFiles"
    Private Const KeyBuzzerAtKeyPress As String = "BuzzerAtKeyPress"
    Private Const KeyBuzzerAtAlert As String = "BuzzerAtAlert"
    Private Const KeyBuzzerAtError As String = "BuzzerAtError"
    Private Const KeyBuzzerFrequence As String = "BuzzerFrequence"
    Private Const KeyDisplayMode As String = "DisplayMode"
    Private Const KeyDisplayAccuracy As String = "DisplayAccuracy"
    Private Const KeyDisplayProbeNr As String = "DisplayProbeNr"
    Private Const KeyDisplayInterval As String = "DisplayInterval"
    Private Const KeyDisplayTrend As String = "DisplayTrend"
    Private Const KeyDisplayAutoChangeProbe As String = "DisplayAutoChangeProbe"
    Private Const KeyDisplayAutoOff As String = "DisplayAutoOff"
    Private Const KeyDisplayTempKomp As String = "DisplayTempComp"
    Private Const KeyDisplayKontrast As String = "DisplayKontrast"
    Private Const KeyBacklightMode As String = "BacklightMode"
    Private Const KeyLedRedEnable As String = "LedRedEnable"
    Private Const KeyLedGreenEnable As String = "LedGreenEnable"
    Private Const KeyLedHoldAlert As String = "LedHoldAlert"
    Private Const KeyEnableFlashAlert As String = "EnableFlashAlert"
    Private Const KeyEnablePowerSupplyAlert As String = "EnablePowerSupplyAlert"
    Private Const KeyEnableLowBattAlert As String = "EnableLowBattAlert"
    Private Const KeyKeyDisable As String = "KeyDisable"
    Private Const KeyMenuDisable As String = "MenuDisable"
    Private Const KeyUartBaudrate As String = "UartBaudrate"
    Private Const KeyUartDatabits As String = "UartDatabits"
    Private Const KeyUartStopbits As String = "UartStopbits"
    Private Const KeyUartParity As String = "UartParity"
    Private Const KeyUartTimeout As String = "UartTimeout"
    Private Const KeyBattTyp As String = "BattTyp"
    Private Const KeyBattCapacity As String = "BattCapacity"
    Private Const KeyDateSeparator As String = "DateSeparator"
    Private Const KeyTimeSeparator As String = "TimeSeparator"
    Private Const KeyDecimalSeparator As String = "DecimalSeparator"
    Private Const KeyDateFormat As String = "DateFormat"
    Private Const KeyLanguage As String = "Language"
    Private Const KeyUnitHumidity As String = "UnitHumidity"
    Private Const KeyUnitHumidityString As String = "UnitHumidityString"
    Private Const KeyUnitTemperature As String = "UnitTemperature"
    Private Const KeyUnitPressure As String = "UnitPressure"
    Private Const KeyUnitEnthalpie As String = "UnitEnthalpie"
    Private Const KeyUnitAbsHumi As String = "UnitAbsHumi"
    Private Const KeyUnitConcentration As String = "UnitConcentration"

    ''' <summary>
    ''' Only a prefix: the readers and writers append the probe index and "]" at run time, so the
    ''' sections are "[Probe0]" to "[Probe7]" in both the properties file and the
    ''' logging-configuration file.
    ''' </summary>
    Private Const TitleProbe As String = "[Probe"
	Private Const TitleProbe2 As String = "[Probe2]"
	Private Const TitleProbe3 As String = "[Probe3]"
	Private Const TitleProbe4 As String = "[Probe4]"
	Private Const TitleProbe5 As String = "[Probe5]"
	Private Const TitleProbe6 As String = "[Probe6]"
	Private Const TitleProbe7 As String = "[Probe7]"
	''' <summary>
	''' Prefix completed the same way as TitleProbe, giving the sections "[Relay0]" and "[Relay1]".
	''' </summary>
	Private Const TitleRelais As String = "[Relay"

	''' <summary>
	''' Relay keys. In the file, Starttime and Stoptime hold a count of 5-second steps since
	''' 1980-01-01, while OnDelay and OffDelay hold plain seconds.
	''' </summary>
	Private Const KeyOnProbe1 As String = "OnProbe1"
	Private Const KeyOnProbe2 As String = "OnProbe2"
	Private Const KeyOnProbe3 As String = "OnProbe3"
	Private Const KeyOnDigitalInput As String = "OnDigInp"
	Private Const KeyOnHardware As String = "OnHW"
	Private Const KeyOffConfig As String = "OffConfig"
	Private Const KeyWeekdays As String = "Weekdays"
	Private Const KeyStarttime As String = "Starttime"
	Private Const KeyStoptime As String = "Stoptime"
	Private Const KeyOnDelay As String = "OnDelay"
	Private Const KeyOffDelay As String = "OffDelay"


	''' <summary>
	''' Keys inside a probe section. KeyCalc has the same text as KeySaveCalc, and KeyDescription
	''' the same as KeyLogDescription, but each pair belongs to a different file format and reader,
	''' so the two never meet.
	''' </summary>
	Private Const KeyProbeType As String = "ProbeType"
	Private Const KeyDescription As String = "Description"
	Private Const KeyAlert1Enable As String = "Alert1Enable"
	Private Const KeyAlert1Low As String = "Alert1Low"
	Private Const KeyAlert1High As String = "Alert1High"
	Private Const KeyAlert1Hysterese As String = "Alert1Hysterese"
	Private Const KeyAlert2Enable As String = "Alert2Enable"
	Private Const KeyAlert2Low As String = "Alert2Low"
	Private Const KeyAlert2High As String = "Alert2High"
	Private Const KeyAlert2Hysterese As String = "Alert2Hysterese"
	Private Const KeyAlert3Enable As String = "Alert3Enable"
	Private Const KeyAlert3Low As String = "Alert3Low"
	Private Const KeyAlert3High As String = "Alert3High"
	Private Const KeyAlert3Hysterese As String = "Alert3Hysterese"
	Private Const KeyCalc As String = "Calc"
	Private Const KeyPressSource As String = "PressSource"
	Private Const KeyPressureConst As String = "PressureConst"
	Private Const KeyLowVoltage As String = "LowVoltage"
	Private Const KeyHighVoltage As String = "HighVoltage"
	Private Const KeyLowRange As String = "LowRange"
	Private Const KeyHighRange As String = "HighRange"
	Private Const KeyUnit As String = "Unit"
	Private Const KeyPressureUnit As String = "PressureUnit"

	Private Const TitleInput1 As String = "[Input1]"
	Private Const TitleInput2 As String = "[Input2]"

	''' <summary>
	''' Keys of the logging-configuration file used by ReadLoggConfigFromFile and
	''' WriteLogConfigToFile.
	''' </summary>
	Private Const KeyEnable As String = "Enable"
	Private Const KeyStart As String = "Start"
	Private Const KeyStop As String = "Stop"
	Private Const KeyInterval As String = "Interval"
	Private Const KeySaveHumi As String = "Humi"
	Private Const KeySaveTemp As String = "Temp"
	Private Const KeySaveCalc As String = "Calc"
	Private Const KeyNewFile As String = "NewFile"
	Private Const KeyLogDescription As String = "Description"

	Private Const KeyDisp As String = "[Display]"
	Private Const KeyRelMode As String = "Mode"
	Private Const KeyRelParameter As String = "Parameter"
	Private Const KeyRelVal As String = "Value"
	Private Const KeyRelLowHyst As String = "LowHyst"
	Private Const KeyRelHighHyst As String = "HighHyst"
	Private Const KeyRelActTime As String = "ActTime"
	Private Const KeyRelDisp3Line As String = "3Line"

	'-----------------------------------------------------------------------------
	'Interne DataTypen für Datenübertragung

	Private m_FlashInfo As tsFlashStatus
	''' <summary>
	''' Filled by ReadProperties, which creates the object on its first successful read and then
	''' overwrites only the fields the answer covers.
	''' </summary>
	Private m_Properties As tsProperties
	''' <summary>
	''' Replaced or refreshed only by GetStatusValues, so it stays Nothing until ReadProperties or
	''' ReadLoggConfig has succeeded once.
	''' </summary>
	Private m_StatusInfo As tsStatus
	''' <summary>
	''' Target of ReadMFG and source of WriteMFG; WriteMFG refuses to send while it is Nothing.
	''' </summary>
	Private m_MFG As tsMFG
	''' <summary>
	''' Target of ReadOptionMFG and source of WriteOptionMFG, with the same Nothing rule as m_MFG.
	''' </summary>
	Private m_OptionMFG As tsOptionMFG
	''' <summary>
	''' Created with the instance so the TestParamater property never returns Nothing unless a
	''' caller sets it so.
	''' </summary>
	Private m_TestParamater As New TestCommand
	Private m_LoggSettings() As tsLoggConfig


        ''' <summary>
        ''' Browsable(False) keeps these members out of a PropertyGrid. The getters hand out the
        ''' stored object itself, so a caller editing it changes the state the read and write
        ''' methods use.
        ''' </summary>
        <Browsable(False)> Public Property FlashInfo() As tsFlashStatus
            Get
                Return m_FlashInfo
            End Get
            Set(value As tsFlashStatus)
                m_FlashInfo = value
            End Set
        End Property

        ''' <summary>
        ''' ReadProperties fills this property, but WriteProperties sends the object passed to it,
        ''' so a caller normally passes this same object back.
        ''' </summary>
        <Browsable(False)> Public Property Properties() As tsProperties
        Get
            Return m_Properties
        End Get
            Set(value As tsProperties)
                m_Properties = value
            End Set
        End Property

        ''' <summary>
        ''' Read-only for callers; GetStatusValues creates it on first use and updates it in place
        ''' afterwards.
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property StatusInfo() As tsStatus
        Get
            Return m_StatusInfo
        End Get
    End Property

        ''' <summary>
        ''' Setting this lets a caller prepare manufacturing data for WriteMFG without a prior
        ''' ReadMFG; the object needs a ten-entry Menu, which the tsMFG constructor provides.
        ''' </summary>
        <Browsable(False)> Public Property MFG() As tsMFG
            Get
                Return m_MFG
            End Get
            Set(value As tsMFG)
                m_MFG = value
            End Set
        End Property

        <Browsable(False)> Public Property OptionMFG() As tsOptionMFG
            Get
                Return m_OptionMFG
            End Get
            Set(value As tsOptionMFG)
                m_OptionMFG = value
            End Set
        End Property

        ''' <summary>
        ''' WriteTest works on the TestCommand passed to it, so results land here only if the caller
        ''' passes this object.
        ''' </summary>
        <Browsable(False)> Public Property TestParamater() As TestCommand
            Get
                Return m_TestParamater
            End Get
            Set(value As TestCommand)
                m_TestParamater = value
            End Set
        End Property

        <Browsable(False)> Public Property LoggSettings() As tsLoggConfig()
            Get
                Return m_LoggSettings
            End Get
            Set(value As tsLoggConfig())
                m_LoggSettings = value
            End Set
        End Property

        '-----------------------------------------------------------------------------
        '-----------------------------------------------------------------------------
        '-----------------------------------------------------------------------------
        '-----------------------------------------------------------------------------
        '-----------------------------------------------------------------------------
        Public Enum eFDA
        ' Service Events
        FDA_INIT = 0            'Init Server (Dummy)
        ''' <summary>
        ''' Members count up by one from FDA_INIT = 0 until the next explicit value, so FDA_ILLEGAL
        ''' ends up as 53. Inserting or removing a member changes the number of every later member
        ''' up to DI_ALARM.
        ''' </summary>
        FDI_NEW_INSTRUMENT      'New Instrument
        FDA_POWERUP             'Power Up
        FDA_WATCHDOG_OVERFLOW   'Watchdog Overflow
        FDA_WRITE_PROPERTIES    'Schreiben von Properties
        FDA_WRITE_LOGG_CONFIG   'Schreiben von Logg Config
        FDA_REMOVE_FLASHCARD    'Flashcard entfernt
        FDA_REMOVE_FLASHCARD_WHILE_WRITING  'Flashcard entfernt während dem er am Schreiben ist
        FDA_INSERT_FLASHCARD    'PCMCIA-Karte gesteckt

        FDA_FLASHCARD_FULL      'PCMCIA-Karte ist voll
        FDA_NEW_FLASHCARD   'Neue Flashcard bekannt
        FDA_HUMI_ADJUST     'Man Adjust mit 1 Punkt
        FDA_TEMP_ADJUST     'Man Adjust mit 1 Punkt
        FDA_START_LOGGING   'Aufzeichnung wurde gestartet
        FDA_TERMINATE_LOGGING   'Aufzeichnung wurde abgebrochen
        FDA_END_LOGGING 'Zeitbedingt abgeschlossene Aufzeichung
        FDA_MEASURE_ALERT   'Messung Alarm grenzen verletzt
        FDA_NEW_BATTERY 'Batterie oder Akku frisch gestzt
        FDA_LOW_BATTERY 'nur Anzeige
        FDA_EMPTY_BATTERY   'Wichtig, Schalte Logging aus. Alles flushen
        FDA_START_CHARGE_ACCU   'Ladung gestartet
        FDA_STOP_CHARGE_ACCU    'Ladung gestoppt
        FDA_MFG_COMMAND
        FDA_SERVICE_COMMAND 'Mit Zusatzcode man datenverlust nicht schreiben

        ' Fault events
        FDA_DATA_LOSS_NO_CARD
        FDA_DATA_LOSS_CARD_NOT_READY
        FDA_NEW_DIO_PROBE   'Digital IO Probe steckt neu
        FDA_NEW_S_PROBE 'Satellite Probe steckt neu
        FDA_NO_PROBE    'Satellite oder Digital IO Probe fehlt
        FDA_POWER_OFF   'Speisung abgestellt
        FDA_POWER_SUPPLY_DETECTED   'Externe Speisung
        FDA_POWER_SUPPLY_REMOVED    'Speisung fehlt
        FDA_CONFIRM_ALERT 'Alarm quittiert
        FDA_OPTION_POWERUP  'für Option Interface
        FDA_ADJUST_TIME 'für Option Interface

        ' Menu events
        FDA_MENU_ACCU_SELECTED
        FDA_MENU_BATTERY_SELECTED
        FDA_MENU_BLUETOOTH_ACTIVATED
        FDA_MENU_PRESSURE_CONST_CHANGED
        FDA_MENU_UNITS_CHANGED
        FDA_MENU_ADDRES_CHANGED
        FDA_MENU_BAUDRATE_CHANGED

        'Dock Events
        FDA_DOCK_WRITE_PROPERTIES
        FDA_DOCK_WRITE_LOGG_CONFIG


        FDA_PROG_ADDRES
        FDA_CLEAR_EEPROM
        FDA_NO_OPTION
        FDA_NEW_OPTION
        FDA_WRITE_LANGUAGE
        FDA_PROGRAM_LOGGING
        'Test Commands
        FDA_RELAY_ON
        FDA_RELAY_OFF
        FDA_CLEAR
        FDA_ILLEGAL
        ''' <summary>
        ''' Explicit 71 restarts the count: DI_ALARM_END is 72, RELAY_ALARM 73, and so on down to
        ''' RESET, which is 86.
        ''' </summary>
        DI_ALARM = 71               'Digital Input Alarm
        DI_ALARM_END                'Digital Input Alarm End
        RELAY_ALARM                 'Relay Alarm
        RELAY_ALARM_END             'Relay Alarm End

        POWERUP
        WATCHDOG
        WRITE_CONFIG
        ADJUST_TIME1
        ADJUST_TIME2
        CHANGE_ADDRESS
        WRITE_MFG
        DELETE_EVENTS
        DELETE_EEPROM

        TESTMODE_START
        TESTMODE_STOP
        RESET

        ''' <summary>
        ''' Pinned at 100, so the eight probe members take 100 to 107, FDA_LAST_CHANGE_PROPERIES 108
        ''' and FDA_LAST_CHANGE_TIME 109.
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

    '-----------------------------------------------------------------------------
	'Logger Konfig
	Public Enum eLoggStatus
        ''' <summary>
        ''' GetStatusValues casts a raw status byte to this enum; CType does not check the range, so
        ''' a byte of 3 or more yields a value with no name.
        ''' </summary>
        STOPPED
        STARTED
        LOGGING
    End Enum

    '-----------------------------------------------------------------------------
    Public Enum eFileMode
		''' <summary>
		''' GetStatusValues names the current file "….XLS" for TEXT and "….LOG" for BINARY; any
		''' other byte leaves FileName as it was.
		''' </summary>
		TEXT
		BINARY
	End Enum

    '-----------------------------------------------------------------------------
    Public Enum eNewFileIntervall
        ''' <summary>
        ''' Stored as one byte at offset 11 of each logging record. GetNextFileTime uses it to
        ''' choose how the next file boundary is computed, with MAX meaning a fixed multiple of the
        ''' logging interval.
        ''' </summary>
        MAX
        HOUR
        DAY
        WEEK
        MONTH
    End Enum

    '-----------------------------------------------------------------------------
    Public Enum eBattType
        ''' <summary>
        ''' Not sent as its own byte: GetStatusValues derives it from the top bit of the
        ''' battery-voltage word.
        ''' </summary>
        BATTERY
        ACCU
    End Enum

    '-----------------------------------------------------------------------------
    Public Enum eMenu
        ''' <summary>
        ''' ReadMFG turns any menu byte above RESERVE2 (10) into NONE, so the ten menu slots only
        ''' ever hold these eleven values after a read.
        ''' </summary>
        NONE
        INSTRUMENT_INFO
        PROBE_INFO
        OPTION_INFO
        SETTINGS
        ADJUST
        RECORD_DATA
        VIEW_DATA
        REMOTE_CONNECT
        RESERVE1
        RESERVE2
    End Enum

    '-----------------------------------------------------------------------------
	Public Enum eTest
		''' <summary>
		''' Numbering starts at 1 and the value is sent as the sub-index of the test command.
		''' Kontrast is 13 and ReadADC is 3; these are the two members WriteTest treats specially.
		''' </summary>
		Reset = 1
		ClearEeprom
		ReadADC
		GreenLed
		RedLed
		Beeper4KHz
		Beeper2KHz
		Beeper1KHz
		Key1
		Key2
		Key3
		Key4
		Kontrast
		DisplayTest
		ShowLogo
		CancelAlarm
		MFG_KeyTest
		Delay2s
		RemoteStatus
		AccuChargeOn
		AccuChargeOff
        ClearFDA
        Relais1On
		Relais2On
		Relais1Off
		Relais2Off
        SaveFDA
        Sleep
	End Enum

    '-----------------------------------------------------------------------------
    Private Enum eCommand
        ''' <summary>
        ''' Values are the command numbers sent to the device, so the explicit values at 10, 20, 30,
        ''' 33, 40, 50, 57 and 61 fix each group's numbers. A member inserted before one of them
        ''' shifts the rest of its group.
        ''' </summary>
        Empty
        Identification
        ReadProbes
        ReadStatus
        WriteLoggConfig
        ReadLoggConfig
        StopLogging
        ReadOption
        DeviceLock
        ''' <summary>
        ''' Counting from here, ReadProperties is 11, WriteMFG 12, ReadMFG 13 and UpdateTime 15.
        ''' WriteProperties and WriteTime send the literals 10 and 15, and WriteTest sends 40, which
        ''' match WriteProperties, UpdateTime and Test.
        ''' </summary>
        WriteProperties = 10
        ReadProperties
        WriteMFG
        ReadMFG
        ReadFDA
        UpdateTime
        ReadOptionFDA
        WriteLogo
        WriteLanguage
        ReadFile = 20
        GetFileSize
        ReadDirectory
        GetCFInfo
        WriteDigiInt
        ReadDigiInt
        WriteDigiIntMFG
        ReadDigiIntMFG
        DeleteFile = 30
        AdjustProbe
        ReadServiceInfo = 33
        WriteServiceInfo
        Test = 40
        SearchRS485Device
        ProgramNewAdress
        WriteAlarmCard = 50
        ReadAlarmCard
        AlarmReadEvent
        AlarmWriteMFG
        AlarmReadMFG
        SetVirtualKey = 57
        ReadAlarmCardStatus
        AlarmNext
        AlarmCardSetTime
        WriteIMMFG = 61
        ReadIMMFG
        WriteIMConfig
        ReadIMConfig


    End Enum

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    Public Class tsDirectoryEntry
        ''' <summary>
        ''' One file found by ReadDirectory. FileName is the 8-character name part, a dot and the
        ''' 3-character extension, so it is 12 characters long when the name part keeps its padding.
        ''' </summary>
        Public Property FileName()  As String
        Public Property Size()      As Integer
        Public Property CreateTime As DateTime
        Public Property WriteTime As DateTime
        Public Property Description() As String
        Public Sub New()
        End Sub
    End Class

    '-----------------------------------------------------------------------------
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>
    Public Class tsLoggConfig

        ''' <summary>
        ''' One logging channel, sent and received as an 80-byte record; ReadLoggConfig and
        ''' WriteLoggConfig handle eight of them. The TypeConverter attribute lets a PropertyGrid
        ''' expand the object in place.
        ''' </summary>
        Public Property StartTime()         As DateTime
        Public Property StopTime()          As DateTime
        ''' <summary>
        ''' Holds a duration, not a moment: the span from 1980-01-01 to this value is the logging
        ''' interval, which is how GetNextFileTime reads it.
        ''' </summary>
        Public Property Interval()          As DateTime
        Public Property NewFileIntervall()  As eNewFileIntervall
        Public Property SaveHumi()          As Boolean
        Public Property SaveTemp()          As Boolean
        Public Property SaveCalc()          As Boolean
        Public Property NextNewFile()       As DateTime
        Public Property UserText()          As String
        Public Property HW4UserName() As String
        Public Property HW4ID() As String
        Public Property ConfigDate() As DateTime
        ''' <summary>
        ''' Four uninterpreted bytes of the record, kept so a read-modify-write sends them back
        ''' unchanged; WriteLoggConfig copies four bytes from it, so it must hold at least four.
        ''' </summary>
        Public Reserve() As Byte
        Public Sub New()
        End Sub
    End Class

    '-----------------------------------------------------------------------------
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>
    Public Class tsProbeStatus

        ''' <summary>
        ''' Per-channel status decoded by GetStatusValues from the status tail. The serial number,
        ''' version and adjustment data are only set for DIGITAL and HYGROCLIP2 probes.
        ''' </summary>
        Public Property LoggStatus()        As eLoggStatus
        Public Property FileMode()          As eFileMode
        Public Property SerialNumber()      As Long
        Public Property Version()           As String
        Public Property FileNumber()        As Integer
        ''' <summary>
        ''' Built from the instrument serial number, channel and file number, in the same 8.3 form
        ''' ReadDirectory lists.
        ''' </summary>
        Public Property FileName()          As String

        Public Property LastAdjustDate()    As DateTime
        Public Property LastAdjustId()      As Long
        Public Property LastScaleDate()     As DateTime
        Public Property LastScaleId()       As Long
        ''' <summary>
        ''' Set for indices 0 to 6 from their 20-byte probe records; index 7 gets no type from the
        ''' status data.
        ''' </summary>
        Public Property ProbeType()         As eProbeType
        Public Sub New()
        End Sub
    End Class

    '-----------------------------------------------------------------------------
    Public Class tsStatus

        ''' <summary>
        ''' Instrument status decoded by GetStatusValues; one instance lives in m_StatusInfo and is
        ''' updated in place on every later decode.
        ''' </summary>
        Public Property InstrumentName()        As String
        Public Property SystemId()              As Char
        Public Property ID_Code()              As Byte
        Public Property SerialNumber()          As String
        Public Property FirmwareRelease()       As String
        Public Property CurrentTime()           As DateTime
        Public Property CF_Size()               As Long
        Public Property CF_Status()             As Boolean
        Public Property AccuCharge()            As Boolean
        ''' <summary>
        ''' Voltage with the accumulator flag bit removed. BatteryCapacity is a percentage derived
        ''' from it and clamped to 0 to 100.
        ''' </summary>
        Public Property BatteryVoltage()        As Integer
        Public Property PowerSupplyDetected()   As Boolean
        Public Property DisplayDetected()       As Boolean
        Public Property OptionType()            As eOptionType
        Public Property InterfaceType()         As Byte
        Public Property Address()               As Byte
        Public Property BatteryCapacity()       As Long
        Public Property BatterieType()          As eBattType
        Public Property CF_Serial()             As String

        Private m_Probe As tsProbeStatus()

        Public Property Probe() As tsProbeStatus()
            Get
                Return m_Probe
            End Get
            Set(value As tsProbeStatus())
                m_Probe = value
            End Set
        End Property

        Public Property OptionFWRelease()       As String
        Public Property OptionSerialNumber()    As String

        Public Property DeviceLock()            As Boolean
        ''' <summary>
        ''' ReDim m_Probe(7) gives eight entries, indices 0 to 7, and each is created here because
        ''' GetStatusValues writes to all eight without checking for Nothing.
        ''' </summary>
        Public Sub New()
            ReDim m_Probe(7)
            For i As Integer = 0 To 7
                m_Probe(i) = New tsProbeStatus()
            Next
        End Sub
    End Class

    '-----------------------------------------------------------------------------
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>
    Public Class tsProbeSettings
        ''' <summary>
        ''' Settings of one probe inside the properties block, stored as a 60-byte record for probes
        ''' 0 to 6. Which fields are transferred depends on ProbeType. HYGROCLIP, HYGROCLIP2 and
        ''' PT100 use the three alarm sets, Calc and the pressure source. ANALOG and PRESSURE use
        ''' alarm 1 with voltage-to-range scaling, Unit, PressureUnit and SetupTime.
        ''' </summary>
        Public Property ProbeType()         As eProbeType
        Public Property Calc()              As eCalculations
        Public Property Alert1Enable()      As Boolean
        Public Property Alert1Low()         As Single
        Public Property Alert1High()        As Single
        Public Property Alert1Hysterese()   As Single
        Public Property Alert2Enable()      As Boolean
        Public Property Alert2Low()         As Single
        Public Property Alert2High()        As Single
        Public Property Alert2Hysterese()   As Single
        Public Property Alert3Enable()      As Boolean
        Public Property Alert3Low()         As Single
        Public Property Alert3High()        As Single
        Public Property Alert3Hysterese()   As Single
        ''' <summary>
        ''' Byte on the wire; no code here interprets its values beyond storing and sending them.
        ''' </summary>
        Public Property PressSource()       As Byte
        Public Property PressureConst()     As Single
        Public Property Description()       As String

        Public Property LowVoltage()        As Single
        Public Property HighVoltage()       As Single
        Public Property LowRange()          As Single
        Public Property HighRange()         As Single
        Public Property Unit()              As String
        Public Property PressureUnit() As eUnit
        ''' <summary>
        ''' Its length records where the settings came from: 4 from a hygro record read from the
        ''' device, 12 from an analog record, 34 from ReadPropertiesFromFile. WriteProperties picks
        ''' the bytes to send back by this length.
        ''' </summary>
        Public Reserve() As Byte
        Public Property SetupTime() As Integer
        Public Sub New()
        End Sub
    End Class


    '-----------------------------------------------------------------------------
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>
    Public Class tsRelais
        ''' <summary>
        ''' One relay's switching rules, stored as a 20-byte record at offset 325 or 345 of the
        ''' properties block.
        ''' </summary>
        Public Property OnProbe1() As Integer
        Public Property OnProbe2() As Integer
        Public Property OnProbe3() As Integer
        Public Property OnDigitalInput() As Integer
        Public Property OnHardware() As Integer
        ''' <summary>
        ''' Has no byte in the record: offset 5 of the relay record is neither read nor written.
        ''' </summary>
        Public Property OffReserve() As Integer
        Public Property OffConfig() As Integer
        Public Property Weekdays() As Integer
        ''' <summary>
        ''' Stored on the device as a 16-bit count of 5-second steps after 1980-01-01, so only
        ''' offsets up to 65535 × 5 = 327675 s (1980-01-04 19:01:15) can be expressed.
        ''' </summary>
        Public Property Starttime() As DateTime
        Public Property Stoptime() As DateTime
        ''' <summary>
        ''' Seconds in this object; the device record holds the value divided by 5, so 62 s is sent
        ''' as 12 and reads back as 60 s.
        ''' </summary>
        Public Property OnDelay() As Integer
        Public Property OffDelay() As Integer
        Public Reserve() As Integer
        Public Sub New()
        End Sub
    End Class

    '-----------------------------------------------------------------------------
    Public Class tsProperties

        ''' <summary>
        ''' Written as byte 306 of the properties block: Batterie is 0 and Akku is 1.
        ''' </summary>
        Public Enum eBattTyp
            Batterie
            Akku
        End Enum

        'Properties 896 Bytes
        <Category("Device")> Public Property UserData()             As String
        ''' <summary>
        ''' Every property of this class has a fixed place in the 896-byte properties block. The
        ''' Category attributes only group them in a PropertyGrid and have no effect on the
        ''' transfer.
        ''' </summary>
        <Category("Unsupported")> Public Property SubDirectory()    As String
        <Category("Device")> Public Property DeviceLockPassword()   As String
        <Category("Device")> Public Property Usertext()             As String

        <Category("Logg")> Public Property LoggUserdata()           As Boolean
        <Category("Logg")> Public Property LoggfileMode()           As Byte
        <Category("Logg")> Public Property DeleteOldFiles()         As Byte

        <Category("Output")> Public Property BuzzerAtKeyPress()     As Boolean
        <Category("Output")> Public Property BuzzerAtAlert()        As Boolean
        <Category("Output")> Public Property BuzzerAtError()        As Boolean
        <Category("Output")> Public Property BuzzerFrequence()      As Integer

        <Category("Display")> Public Property DisplayMode()          As Integer
        <Category("Display")> Public Property DisplayAccuracy()     As Integer
        <Category("Display")> Public Property DisplayProbeNr()      As Integer
        <Category("Display")> Public Property DisplayInterval()     As Integer
        <Category("Display")> Public Property DisplayTrend()        As Boolean
        <Category("Display")> Public Property DisplayAutoSwitchMode()  As Boolean
        <Category("Display")> Public Property DisplayAutoOff()      As Byte
        <Category("Display")> Public Property DisplayTempCompensation()    As Byte
        <Category("Display")> Public Property DisplayKontrast()     As Integer
        <Category("Display")> Public Property BacklightMode()     As Integer

        <Category("Output")>Public Property LedRedEnable()         As Boolean
        <Category("Output")>Public Property LedRedHoldAlert() As Boolean
        <Category("Output")>Public Property LedGreenEnable()       As Boolean

        <Category("Alarm")> Public Property EnablePowerSupplyAlert()  As Boolean
        <Category("Alarm")> Public Property EnableLowBattAlert()  As Boolean
        <Category("Alarm")> Public Property EnableFlashAlert()  As Boolean

        <Category("Device")> Public Property KeyDisable()           As Boolean
        <Category("Device")> Public Property KeyMenuReadOnly()      As Boolean

        ''' <summary>
        ''' ReadProperties trusts the four UART bytes that follow only when this byte is &amp;HAA;
        ''' otherwise it substitutes fixed defaults while keeping this byte as read.
        ''' </summary>
        <Category("Unsupported")> Public Property UartChksum()      As Byte
        <Category("UART")> Public Property UartBaudrate()           As Byte
        <Category("UART")> Public Property UartDatabits()           As Byte
        <Category("UART")> Public Property UartStopbits()           As Byte
        <Category("UART")> Public Property UartParity()             As Byte
        <Category("Unsupported")> Public Property UartTimeout()     As Integer
        <Category("Device")> Public Property BluetoothPower()           As Byte

        ''' <summary>
        ''' Eight entries from the constructor. Indices 0 to 6 are 60-byte records starting at
        ''' offset 408, and index 7 is a shorter record at offset 829 with only a description, two
        ''' enable flags and two single-byte highs.
        ''' </summary>
        <Category("Device")> Property Probe() As tsProbeSettings()
            Get
                Return m_Probe
            End Get
            Set(value As tsProbeSettings())
                m_Probe = value
            End Set
        End Property

        ''' <summary>
        ''' Backing array of Probe, filled by the constructor so ReadProperties and the file reader
        ''' can index every probe directly.
        ''' </summary>
        Public m_Probe As tsProbeSettings()

        <Category("Device")> Property Relais() As tsRelais()
            Get
                Return m_Relais
            End Get
            Set(value As tsRelais())
                m_Relais = value
            End Set
        End Property

        ''' <summary>
        ''' Backing array of Relais; the constructor creates exactly two entries, matching the two
        ''' 20-byte relay records.
        ''' </summary>
        Public m_Relais As tsRelais()

        ''' <summary>
        ''' BattTyp is sent as byte 306. The _unused members still occupy bytes:
        ''' PowerOffEnable_unused 300, AutoPowerOff_unused 301, BattCapacity_unused 302 to 305 and
        ''' Language_unused 314.
        ''' </summary>
        <Category("Device")> Public Property BattTyp()               As eBattTyp
        <Category("Unsupported")> Public Property BattCapacity_unused()As Integer
        <Category("Unsupported")> Public Property PowerOffEnable_unused()As Boolean
        <Category("Unsupported")> Public Property AutoPowerOff_unused() As Boolean

        <Category("Language")> Public Property DateSeparator()      As Char
        <Category("Language")> Public Property TimeSeparator()      As Char
        <Category("Language")> Public Property DecimalSeparator()   As Char
        <Category("Language")> Public Property DateFormat()         As Byte
        <Category("Unsupported")> Public Property Language_unused()         As Byte

        <Category("Language")> Public Property UnitHumidity()       As eUnit
        <Category("Language")> Public Property UnitHumidityString() As String
        <Category("Language")> Public Property UnitTemperature()    As eUnit
        <Category("Language")> Public Property UnitPressure()        As eUnit
        <Category("Language")> Public Property UnitEnthalpie()      As eUnit
        <Category("Language")> Public Property UnitAbsHumi()      As eUnit
        <Category("Language")> Public Property UnitConcentration()   As eUnit

        <Category("HW4")> Public Property HW4UserName() As String
        <Category("HW4")> Public Property HW4ID() As String
        <Category("HW4")> Public Property ProgramingDate() As DateTime


        ''' <summary>
        ''' Uninterpreted regions of the block, kept so a read-modify-write returns them unchanged.
        ''' They are sized by ReadProperties or ReadPropertiesFromFile, not by the constructor, and
        ''' WriteProperties copies from every one of them. A fresh object therefore has to pass
        ''' through one of those readers before it can be written.
        ''' </summary>
        Public Reserve1() As Byte
        Public LogReserve1 As Byte
        Public LogReserve2() As Byte
        Public BuzzerReserve() As Byte
        Public DisplayReserve() As Byte
        Public KeyReserve() As Byte
        Public UartReserve() As Byte
        Public PowerReserve() As Byte
        Public Reserve2() As Byte
        Public Reserve3() As Byte
        ''' <summary>
        ''' Creates the two relay and eight probe entries that ReadProperties, WriteProperties and
        ''' the file methods index without checking for Nothing.
        ''' </summary>
        Public Sub New()
            ReDim m_Relais(1)
            m_Relais(0) = New tsRelais
            m_Relais(1) = New tsRelais
            ReDim m_Probe(7)
            m_Probe(0) = New tsProbeSettings()
            m_Probe(1) = New tsProbeSettings()
            m_Probe(2) = New tsProbeSettings()
            m_Probe(3) = New tsProbeSettings()
            m_Probe(4) = New tsProbeSettings()
            m_Probe(5) = New tsProbeSettings()
            m_Probe(6) = New tsProbeSettings()
            m_Probe(7) = New tsProbeSettings()
        End Sub
    End Class

    '-----------------------------------------------------------------------------
    Public Class tsMFG
        ''' <summary>
        ''' Manufacturing block exchanged by ReadMFG and WriteMFG: serial at 0, identifier char and
        ''' code at 10 and 11, name at 12, probe bits at 27, dates at 28 and 32, menu at 40,
        ''' programming file at 50 and three words at 64 to 69.
        ''' </summary>
        Public Property SerialNumber()  As String
        Public Property ID_Char()       As Char
        Public Property ID_Code()       As Byte
        Public Property Name()          As String
        Public Property ADC_Ref()       As Integer
        Public Property FactorUBatt()   As Integer
        Public Property FactorUDC()     As Integer
        Public Property Probe1Enable()  As Boolean
        Public Property Probe2Enable()  As Boolean
        Public Property Probe3Enable()  As Boolean

        ''' <summary>
        ''' Ten menu slots, one byte each at offsets 40 to 49 of the manufacturing block.
        ''' </summary>
        Private m_Menu As eMenu()

        Public Property Menu() As eMenu()
            Get
                Return m_Menu
            End Get
            Set(value As eMenu())
                m_Menu = value
            End Set
        End Property

        Public Property ProductionDate()    As DateTime
        Public Property ProgrammingDate()   As DateTime
        Public Property ProgrammingFile()   As String
        ''' <summary>
        ''' ReDim m_Menu(9) makes ten entries, all 0 (NONE), because WriteMFG reads Menu(0) to
        ''' Menu(9) unconditionally.
        ''' </summary>
        Public Sub New()
            ReDim m_Menu(9)
        End Sub
    End Class

    '-----------------------------------------------------------------------------
    Public Class tsOptionMFG
        ''' <summary>
        ''' Manufacturing block of the option module: serial at 0, production date at 10, name at
        ''' 14; read with sub-index 1 of the ReadMFG command.
        ''' </summary>
        Public Property SerialNumber()  As String
        Public Property Name()          As String
        Public Property ProductionDate()    As DateTime
        Public Sub New()
        End Sub
    End Class

    '-----------------------------------------------------------------------------
    Public Class TestCommand
        ''' <summary>
        ''' Input and result of one WriteTest call; ADC1 and ADC2 are only filled for eTest.ReadADC.
        ''' </summary>
        Public Property TestNumber() As eTest
        Public Property Kontrast() As Integer
        Public Property ADC1()  As Integer
        Public Property ADC2()  As Integer
        Sub New()
        End Sub
    End Class

    '-----------------------------------------------------------------------------
    Public Class tsFlashStatus
        ''' <summary>
        ''' Result of GetCFInfo. Status is the first answer byte cast to eCode, and Size and
        ''' FreeSpace are the two four-byte values after it.
        ''' </summary>
        Public Property Status()  As eCode
        Public Property Size()  As Long
        Public Property FreeSpace()  As Long
        Public Property Serialnumber()  As String
        Sub New()
        End Sub
    End Class

    Public Structure tsFDA
        Public Code As eFDA
        Public Info As Byte
        Public TimeStamp As DateTime
    End Structure

    ''' <summary>
    ''' Hands the port type, address, device identifier, baud rate, bus address and slave flag to
    ''' HygroLogBase. ReadDirectory later uses PortType, PortAddress and DeviceBaudrate to open its
    ''' own connection.
    ''' </summary>
    Public Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String, ByVal DeviceID As Char, ByVal DeviceBaudrate As Integer, ByVal DeviceAddress As Integer, ByVal Slave As Boolean)
        MyBase.New(Port, PortAddress, DeviceID, DeviceBaudrate, DeviceAddress, Slave)
    End Sub

    ''' <summary>
    ''' Leaves the connection settings to HygroLogBase's parameterless constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    Public Function ReadDirectory(ByRef Data() As tsDirectoryEntry) As eCode
        ' Counts stored entries and is the next free index in Data, which is grown by one slot per
        ' accepted file.
        Dim Index As Integer
        Dim Answer As BinaryProtocol.tsProtocol

        Dim Result As eCode
        Dim Handle As Integer

        Try
            ' Preset result that stays in place when the port cannot be opened or when no listed
            ' file has an XLS, LOG or EV2 extension, an empty directory included.
            ReadDirectory = eCode.TIMEOUT_ERROR
            ' Opens a dedicated handle with a 1000 ms timeout rather than going through Read,
            ' because the listing arrives as a stream of messages after one request.
            Handle = Communication.Open(PortType, PortAddress, 1000)
            If Handle > 0 Then
                Communication.Config(Handle, DeviceBaudrate)

                ' One request; the device then sends one message per directory entry.
                Protocol.WriteMessage(Handle, eCommand.ReadDirectory, 0)
                Do
                    ' Each message gets 800 ms. The first timeout or error ends the loop, so a
                    ' listing that stalls returns whatever was collected so far.
                    Result = Protocol.ReadMessage(Handle, 800, Answer)
                    If Result = eCode.SUCCESS Then
                        ' An answer whose Command is 142 ends the listing without being decoded as
                        ' an entry.
                        If Answer.Command = 142 Then Exit Do

                        Dim Entry As New tsDirectoryEntry()

                        ' Name part from bytes 0 to 7, extension from 8 to 10. The extension test
                        ' below reads characters 10 to 12, so it relies on ByteToString keeping
                        ' all eight name characters.
                        Entry.FileName = ByteToString(Answer.Data, 0, 8) & "." & ByteToString(Answer.Data, 8, 3)
                        ' Four-byte size from offset 28; a value with the top bit set comes out
                        ' negative and is shown as 0.
                        Entry.Size = ByteToLong(Answer.Data, 28)
                        If Entry.Size < 0 Then Entry.Size = 0


                        ' Creation time in the FAT directory format: the date word at 16 packs day
                        ' (bits 0 to 4), month (5 to 8) and years since 1980 (9 to 15). Example:
                        ' &H4A65 = 19045 gives day 5, (19045\32) And 15 = 3 and 19045\512 = 37, so
                        ' Jan 1 1980 becomes Jan 5, then Mar 5, then 2017-03-05. Days are added
                        ' before months so AddMonths starts from a valid day. A zero word gives
                        ' 1979-11-30.
                        Entry.CreateTime = New Date(1980, 1, 1)
                        Entry.CreateTime = Entry.CreateTime.AddDays((ByteToWord(Answer.Data, 16) And &H1F) - 1)
                        Entry.CreateTime = Entry.CreateTime.AddMonths(((ByteToWord(Answer.Data, 16) \ 32) And &HF) - 1)
                        Entry.CreateTime = Entry.CreateTime.AddYears((ByteToWord(Answer.Data, 16) \ 512))
                        ' The time word at 14 packs hours (bits 11 to 15), minutes (5 to 10) and
                        ' seconds/2 (0 to 4). Example: 29642 gives 29642\2048 = 14 h, (29642\32)
                        ' And 63 = 30 min and (29642 And 31) × 2 = 20 s.
                        Entry.CreateTime = Entry.CreateTime.AddHours((ByteToWord(Answer.Data, 14) \ 2048))
                        Entry.CreateTime = Entry.CreateTime.AddMinutes((ByteToWord(Answer.Data, 14) \ 32) And &H3F)
                        Entry.CreateTime = Entry.CreateTime.AddSeconds((ByteToWord(Answer.Data, 14) And &H1F) * 2)

                        ' Same decoding for the last-write time, with the time word at 22 and the
                        ' date word at 24.
                        Entry.WriteTime = New Date(1980, 1, 1)
                        Entry.WriteTime = Entry.WriteTime.AddDays((ByteToWord(Answer.Data, 24) And &H1F) - 1)
                        Entry.WriteTime = Entry.WriteTime.AddMonths(((ByteToWord(Answer.Data, 24) \ 32) And &HF) - 1)
                        Entry.WriteTime = Entry.WriteTime.AddYears((ByteToWord(Answer.Data, 24) \ 512))
                        Entry.WriteTime = Entry.WriteTime.AddHours((ByteToWord(Answer.Data, 22) \ 2048))
                        Entry.WriteTime = Entry.WriteTime.AddMinutes((ByteToWord(Answer.Data, 22) \ 32) And &H3F)
                        Entry.WriteTime = Entry.WriteTime.AddSeconds((ByteToWord(Answer.Data, 22) And &H1F) * 2)

                        ' Only logger files are returned; anything else is read and dropped. The
                        ' first accepted file switches the result to SUCCESS.
                        If (Mid(Entry.FileName, 10, 3) = "XLS") Or (Mid(Entry.FileName, 10, 3) = "LOG") Or (Mid(Entry.FileName, 10, 3) = "EV2") Then
                            ReadDirectory = eCode.SUCCESS
                            ' ReDim Preserve keeps earlier entries. Data is only touched once a
                            ' file is accepted, so a caller's array survives an empty result
                            ' unchanged.
                            ReDim Preserve Data(Index)
                            Data(Index) = Entry
                            Index += 1
                        End If
                    End If

                Loop While Result = eCode.SUCCESS
            End If

        Catch ex As Exception
            ' Any exception is logged and turned into UNKNOWN_ERROR; the Finally below closes the
            ' handle on every path that opened one.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            ReadDirectory = eCode.UNKNOWN_ERROR
        Finally
            If Handle > 0 Then Communication.Close(Handle)
        End Try
    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------

    Public Function ReadMFG() As eCode
        ' Result 0 is success here. Any other value is returned unchanged, and m_MFG then keeps
        ' its previous contents.
        Try
            Dim Result As Integer
            If m_MFG Is Nothing Then m_MFG = New tsMFG
            Dim Data As BinaryProtocol.tsProtocol

            ' Sub-index 0 selects the instrument's own manufacturing block; ReadOptionMFG uses 1
            ' for the option module.
            Result = Read(eCommand.ReadMFG, 0, Data, 500)
            If Result = 0 Then
                m_MFG.SerialNumber = ByteToString(Data.Data, 0, 10)
                m_MFG.ID_Char = Chr(Data.Data(10))
                m_MFG.ID_Code = Data.Data(11)
                m_MFG.Name = ByteToString(Data.Data, 12, 15)
                ' Probe 1 is always reported enabled. Only bits 1 and 2 of byte 27 are decoded,
                ' for probes 2 and 3, so a byte of 6 enables all three.
                m_MFG.Probe1Enable = True
                m_MFG.Probe2Enable = ((Data.Data(27) And 2) = 2)
                m_MFG.Probe3Enable = ((Data.Data(27) And 4) = 4)
                ' Production and programming dates are four-byte times at offsets 28 and 32; bytes
                ' 36 to 39 are not decoded.
                m_MFG.ProductionDate = ByteToTime(Data.Data, 28, 4)
                m_MFG.ProgrammingDate = ByteToTime(Data.Data, 32, 4)
                ' Recreates the ten-slot array so the loop can fill slots 0 to 9 even if a caller
                ' replaced Menu with a shorter one.
                ReDim m_MFG.Menu(9)
                For i As Integer = 0 To 9
                    m_MFG.Menu(i) = Data.Data(40 + i)
                    ' Range guard: any byte above 10 is stored as NONE instead of an enum value
                    ' without a name.
                    If m_MFG.Menu(i) > eMenu.RESERVE2 Then m_MFG.Menu(i) = eMenu.NONE
                Next
                m_MFG.ProgrammingFile = ByteToString(Data.Data, 50, 14)
                ' Three 16-bit words at 64, 66 and 68 close the decoded part; bytes 70 to 79 of
                ' the block are ignored.
                m_MFG.ADC_Ref = ByteToWord(Data.Data, 64)
                m_MFG.FactorUBatt = ByteToWord(Data.Data, 66)
                m_MFG.FactorUDC = ByteToWord(Data.Data, 68)
            End If
            Return Result

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return eCode.UNKNOWN_ERROR
        End Try

    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------

    Public Function ReadOptionMFG() As eCode
        ' Same flow as ReadMFG with sub-index 1: on a non-zero result m_OptionMFG keeps its
        ' previous values.
        Try
            Dim Result As Integer
            If m_OptionMFG Is Nothing Then m_OptionMFG = New tsOptionMFG
            Dim Data As BinaryProtocol.tsProtocol

            Result = Read(eCommand.ReadMFG, 1, Data, 500)
            If Result = 0 Then
                ' Layout: 10-byte serial at 0, four-byte production date at 10, 15-byte name at
                ' 14.
                m_OptionMFG.SerialNumber = ByteToString(Data.Data, 0, 10)
                m_OptionMFG.ProductionDate = ByteToTime(Data.Data, 10, 4)
                m_OptionMFG.Name = ByteToString(Data.Data, 14, 15)
            End If

            Return Result

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return eCode.UNKNOWN_ERROR
        End Try

    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------


    Public Function WriteMFG() As eCode
        ' Mirrors ReadMFG's layout into a zeroed 80-byte buffer, so unused bytes 36 to 39 and 70
        ' to 79 are sent as 0.
        Try
            ' No object to send: returns an error without any port traffic.
            If m_MFG Is Nothing Then Return eCode.UNKNOWN_ERROR
            Dim Data(79) As Byte
            Dim Answer As BinaryProtocol.tsProtocol
            Dim Result As Integer

            ' Field widths match ReadMFG exactly, so a ReadMFG, edit, WriteMFG cycle keeps every
            ' offset aligned.
            StringToArray(m_MFG.SerialNumber, Data, 0, 10)
            Data(10) = Asc(m_MFG.ID_Char)
            Data(11) = m_MFG.ID_Code
            StringToArray(m_MFG.Name, Data, 12, 15)
            ' Bit 0 is set by assignment and bits 1 and 2 are added, giving 7 for all three probes
            ' or 5 for probes 1 and 3. With Probe1Enable False the byte starts at 0.
            If m_MFG.Probe1Enable = True Then Data(27) = 1
            If m_MFG.Probe2Enable = True Then Data(27) += 2
            If m_MFG.Probe3Enable = True Then Data(27) += 4
            DateToArray(m_MFG.ProductionDate, Data, 28)
            DateToArray(m_MFG.ProgrammingDate, Data, 32)
            ' Needs Menu(0) to Menu(9) to exist; the tsMFG constructor and ReadMFG both guarantee
            ' ten entries.
            For i As Integer = 0 To 9
                Data(40 + i) = m_MFG.Menu(i)
            Next
            StringToArray(m_MFG.ProgrammingFile, Data, 50, 14)
            WordToArray(m_MFG.ADC_Ref, Data, 64)
            WordToArray(m_MFG.FactorUBatt, Data, 66)
            WordToArray(m_MFG.FactorUDC, Data, 68)

            ' Sends the block with the WriteMFG command and sub-index 195, waiting up to 500 ms
            ' for the reply.
            Result = Write(eCommand.WriteMFG, 195, Data, Answer, 500)
            If Result = 0 Then
                ' A delivered message can still be refused: a non-zero code in the answer becomes
                ' DATA_ERROR.
                If Answer.Code > 0 Then Result = BinaryProtocol.eCODE.DATA_ERROR
            End If

            Return Result

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return eCode.UNKNOWN_ERROR
        End Try
    End Function

    '-----------------------------------------------------------------------------
    Public Function WriteOptionMFG() As eCode
        ' Option counterpart of WriteMFG. It packs the three fields into a zeroed 32-byte buffer,
        ' leaving bytes 29 to 31 at 0.
        Try
            If m_OptionMFG Is Nothing Then Return eCode.UNKNOWN_ERROR
            Dim Data(31) As Byte
            Dim Answer As BinaryProtocol.tsProtocol
            Dim Result As Integer

            StringToArray(m_OptionMFG.SerialNumber, Data, 0, 10)
            DateToArray(m_OptionMFG.ProductionDate, Data, 10)
            StringToArray(m_OptionMFG.Name, Data, 14, 15)

            ' Same command and sub-index as WriteMFG; only the 32-byte payload differs from the
            ' 80-byte instrument block.
            Result = Write(eCommand.WriteMFG, 195, Data, Answer, 500)
            If Result = 0 Then
                If Answer.Code > 0 Then Result = BinaryProtocol.eCODE.DATA_ERROR
            End If

            Return Result

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return eCode.UNKNOWN_ERROR
        End Try
    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    Public Function WriteTest(ByVal Parameter As TestCommand) As eCode
        ' Declared outside the Try so the ADC words can be read from the answer after either
        ' branch.
        Dim Answer As BinaryProtocol.tsProtocol

        Try
            Dim Data() As Byte
            Dim Result As BinaryProtocol.eCODE

            ' Kontrast is the only test that carries a payload: one data byte with the contrast
            ' value, sent with command 40 (eCommand.Test) and the test number as sub-index.
            If Parameter.TestNumber = eTest.Kontrast Then
                ReDim Data(0)
                ' The byte conversion means Kontrast must lie in 0 to 255.
                Data(0) = Parameter.Kontrast
                ' One second is enough for the contrast write.
                Result = Write(40, Parameter.TestNumber, Data, Answer, 1000)
            Else
                ' Every other test is a read with no payload. The 3000 ms timeout leaves room for
                ' tests that take time on the device, such as the two-second delay test.
                Result = Read(40, Parameter.TestNumber, Answer, 3000)
            End If

            ' Only ReadADC returns data: two 16-bit words at 0 and 2, stored in the caller's
            ' object.
            If Result = BinaryProtocol.eCODE.SUCCESS And Parameter.TestNumber = eTest.ReadADC Then
                Parameter.ADC1 = ByteToWord(Answer.Data, 0)
                Parameter.ADC2 = ByteToWord(Answer.Data, 2)
            End If

            Return Result

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return eCode.UNKNOWN_ERROR
        End Try

    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------

    Public Function ReadProperties() As eCode
        ' Reads the 896-byte properties block plus the 246-byte status tail in one answer. It
        ' decodes the block into Properties, converts alarm values to display units and then
        ' refreshes StatusInfo from the tail.
        Dim Answer As BinaryProtocol.tsProtocol
        ' Receives answer bytes 896 to 1141, the status tail passed to GetStatusValues.
        Dim Data(0 To 245) As Byte
        Dim Result As BinaryProtocol.eCODE

        Try
            ' A failed read returns its code and leaves Properties and StatusInfo untouched.
            Result = Read(eCommand.ReadProperties, 0, Answer, 800)
            If Result = BinaryProtocol.eCODE.SUCCESS Then

                ' Reused when present: fields outside the branch taken for a probe's type keep
                ' their old values rather than being cleared.
                If Properties Is Nothing Then Properties = New tsProperties()


                '--------------------------------
                Properties.UserData = ByteToString(Answer.Data, 0, 160)
                ' Trailing spaces come from the padding WriteProperties adds; SubDirectory and
                ' DeviceLockPassword keep theirs.
                Properties.UserData = Properties.UserData.TrimEnd
                Properties.SubDirectory = ByteToString(Answer.Data, 160, 8)
                Properties.DeviceLockPassword = ByteToString(Answer.Data, 168, 8)
                ' 44 uninterpreted bytes, 176 to 219, held for WriteProperties to send back
                ' unchanged.
                ReDim Properties.Reserve1(43)
                Array.Copy(Answer.Data, 176, Properties.Reserve1, 0, 44)
                Properties.Usertext = (ByteToString(Answer.Data, 220, 30))
                Properties.Usertext = Properties.Usertext.TrimEnd
                ' Byte to Boolean: any non-zero byte reads as True. WriteProperties writes True
                ' back as 255.
                Properties.LoggUserdata = Answer.Data(250)
                Properties.LogReserve1 = Answer.Data(251)
                Properties.LoggfileMode = Answer.Data(252)
                Properties.DeleteOldFiles = Answer.Data(253)

                ' Sized four, but only bytes 254 to 256 are copied; the fourth slot stays 0 and
                ' WriteProperties sends back only three.
                ReDim Properties.LogReserve2(3)
                Array.Copy(Answer.Data, 254, Properties.LogReserve2, 0, 3)

                Properties.BuzzerAtKeyPress = Answer.Data(257)
                Properties.BuzzerAtAlert = Answer.Data(258)
                Properties.BuzzerAtError = Answer.Data(259)
                Properties.BuzzerFrequence = Answer.Data(260)
                ReDim Properties.BuzzerReserve(3)
                Array.Copy(Answer.Data, 261, Properties.BuzzerReserve, 0, 4)

                Properties.DisplayMode = Answer.Data(265)
                Properties.DisplayAccuracy = Answer.Data(266)
                Properties.DisplayProbeNr = Answer.Data(267)
                ' The only display field wider than a byte: a 16-bit word at 268 and 269.
                Properties.DisplayInterval = ByteToWord(Answer.Data, 268)
                Properties.DisplayTrend = Answer.Data(270)
                Properties.DisplayAutoSwitchMode = Answer.Data(271)
                Properties.DisplayAutoOff = Answer.Data(272)
                Properties.DisplayTempCompensation = Answer.Data(273)
                Properties.DisplayKontrast = Answer.Data(274)
                Properties.BacklightMode = Answer.Data(275)
                ' Bytes 276 to 280, the gap between BacklightMode and the LED bytes.
                ReDim Properties.DisplayReserve(4)
                Array.Copy(Answer.Data, 276, Properties.DisplayReserve, 0, 5)

                Properties.LedRedEnable = Answer.Data(281)
                Properties.LedGreenEnable = Answer.Data(282)
                Properties.KeyDisable = Answer.Data(283)
                Properties.KeyMenuReadOnly = Answer.Data(284)
                ' Copies 285 to 289. Byte 289 is also the alarm-flag byte decoded next, and
                ' WriteProperties copies back only 285 to 288 and rebuilds 289 from the flags.
                ReDim Properties.KeyReserve(4)
                Array.Copy(Answer.Data, 285, Properties.KeyReserve, 0, 5)

                ' Three flags packed in byte 289: bit 0 flash, bit 1 power supply, bit 2 low
                ' battery. A byte of 5, for example, enables the flash and low-battery alarms.
                If (Answer.Data(289) And 1) = 1 Then Properties.EnableFlashAlert = True Else Properties.EnableFlashAlert = False
                If (Answer.Data(289) And 2) = 2 Then Properties.EnablePowerSupplyAlert = True Else Properties.EnablePowerSupplyAlert = False
                If (Answer.Data(289) And 4) = 4 Then Properties.EnableLowBattAlert = True Else Properties.EnableLowBattAlert = False

                ' Timeout and marker bytes 290 and 291 are always taken as read.
                Properties.UartTimeout = Answer.Data(290)
                Properties.UartChksum = Answer.Data(291)

                ' The four UART bytes 292 to 295 are used only when the marker is &HAA.
                If Properties.UartChksum = &HAA Then
                    Properties.UartBaudrate = Answer.Data(292)
                    Properties.UartParity = Answer.Data(293)
                    Properties.UartDatabits = Answer.Data(294)
                    Properties.UartStopbits = Answer.Data(295)
                Else
                    ' Fixed fallbacks when the marker is missing. WriteProperties later sends
                    ' these values together with the unchanged marker byte.
                    Properties.UartBaudrate = 6
                    Properties.UartParity = 0
                    Properties.UartDatabits = 1
                    Properties.UartStopbits = 0
                End If
                ' Bytes 296 to 298, then BluetoothPower sits at 299.
                ReDim Properties.UartReserve(2)
                Array.Copy(Answer.Data, 296, Properties.UartReserve, 0, 3)

                Properties.BluetoothPower = Answer.Data(299)

                ' Byte 300 only; bytes 301 to 305 are not decoded here but are written by
                ' WriteProperties from the other _unused members.
                Properties.PowerOffEnable_unused = Answer.Data(300)
                ' BattTyp at 306, then four reserve bytes 307 to 310.
                Properties.BattTyp = Answer.Data(306)
                ReDim Properties.PowerReserve(3)
                Array.Copy(Answer.Data, 307, Properties.PowerReserve, 0, 4)

                ' Separators are single characters stored as one byte each.
                Properties.DateSeparator = Chr(Answer.Data(311))
                Properties.TimeSeparator = Chr(Answer.Data(312))
                Properties.DateFormat = Answer.Data(313)
                Properties.Language_unused = Answer.Data(314)
                Properties.DecimalSeparator = Chr(Answer.Data(315))
                ' Unit selections are single bytes cast to eUnit; ConvertToEnglish further down
                ' depends on these having been set first.
                Properties.UnitTemperature = Answer.Data(316)
                Properties.UnitHumidity = Answer.Data(317)
                ' Two-character custom humidity unit at 318 and 319.
                Properties.UnitHumidityString = ByteToString(Answer.Data, 318, 2)
                Properties.UnitPressure = Answer.Data(320)
                Properties.UnitEnthalpie = Answer.Data(321)
                Properties.UnitConcentration = Answer.Data(322)
                Properties.UnitAbsHumi = Answer.Data(323)

                ' für HygroLogExp
                Properties.LedRedHoldAlert = Answer.Data(324)


                ' Two 20-byte relay records at 325 and 345. Offsets 0 to 4 are switch-on sources
                ' and 5 is skipped. 6 is OffConfig, 7 Weekdays, 8 to 15 four 16-bit words and 16
                ' to 19 reserve.
                Dim RecordStart As Integer
                For n As Integer = 0 To 1
                    ReDim Properties.Relais(n).Reserve(3)
                    ' n = 1 gives RecordStart 345, so relay 1 spans 345 to 364.
                    RecordStart = 325 + (n * 20)
                    Properties.Relais(n).OnProbe1 = Answer.Data(RecordStart)
                    Properties.Relais(n).OnProbe2 = Answer.Data(RecordStart + 1)
                    Properties.Relais(n).OnProbe3 = Answer.Data(RecordStart + 2)
                    Properties.Relais(n).OnDigitalInput = Answer.Data(RecordStart + 3)
                    Properties.Relais(n).OnHardware = Answer.Data(RecordStart + 4)

                    Properties.Relais(n).OffConfig = Answer.Data(RecordStart + 6)
                    Properties.Relais(n).Weekdays = Answer.Data(RecordStart + 7)
                    ' Words count 5-second steps from 1980-01-01: 720 gives 3600 s, which is
                    ' 1980-01-01 01:00:00.
                    Properties.Relais(n).Starttime = DateAdd(DateInterval.Second, ByteToWord(Answer.Data, RecordStart + 8) * 5, New Date(1980, 1, 1))
                    Properties.Relais(n).Stoptime = DateAdd(DateInterval.Second, ByteToWord(Answer.Data, RecordStart + 10) * 5, New Date(1980, 1, 1))

                    ' Delays are stored in 5-second units; a word of 12 becomes 60 s.
                    Properties.Relais(n).OnDelay = ByteToWord(Answer.Data, RecordStart + 12) * 5
                    Properties.Relais(n).OffDelay = ByteToWord(Answer.Data, RecordStart + 14) * 5
                    Properties.Relais(n).Reserve(0) = Answer.Data(RecordStart + 16)
                    Properties.Relais(n).Reserve(1) = Answer.Data(RecordStart + 17)
                    Properties.Relais(n).Reserve(2) = Answer.Data(RecordStart + 18)
                    Properties.Relais(n).Reserve(3) = Answer.Data(RecordStart + 19)
                Next

                ' Bytes 349 to 407. The start overlaps relay 1's record (349 to 364), and on write
                ' the relay fields are packed after this copy, so they take those bytes.
                Properties.Reserve2 = New Byte(0 To 58) {}
                Array.Copy(Answer.Data, 349, Properties.Reserve2, 0, 59)

                ' Seven 60-byte records: probe n starts at 408 + 60n, so probe 2 is at 528 and
                ' probe 6 ends at 827.
                For n As Integer = 0 To 6

                    RecordStart = 408 + (n * 60)
                    ' The first byte is the type and selects the layout. A type outside both
                    ' branches leaves the rest of that probe's settings as they were.
                    Properties.Probe(n).ProbeType = CType(Answer.Data(RecordStart), eProbeType)

                    ' Hygro layout: description 1 to 12, alarm flag bits at 13, nine floats for
                    ' three low/high/hysteresis sets at 14 to 49. Then Calc at 50, PressSource at
                    ' 51, PressureConst at 52 to 55 and reserve at 56 to 59.
                    If Properties.Probe(n).ProbeType = eProbeType.HYGROCLIP Or Properties.Probe(n).ProbeType = eProbeType.HYGROCLIP2 Or Properties.Probe(n).ProbeType = eProbeType.PT100 Then
                        Properties.Probe(n).Description = ByteToString(Answer.Data, RecordStart + 1, 12)
                        Properties.Probe(n).Description = Properties.Probe(n).Description.TrimEnd
                        If (Answer.Data(RecordStart + 13) And 1) = 1 Then Properties.Probe(n).Alert1Enable = True Else Properties.Probe(n).Alert1Enable = False
                        If (Answer.Data(RecordStart + 13) And 2) = 2 Then Properties.Probe(n).Alert2Enable = True Else Properties.Probe(n).Alert2Enable = False
                        If (Answer.Data(RecordStart + 13) And 4) = 4 Then Properties.Probe(n).Alert3Enable = True Else Properties.Probe(n).Alert3Enable = False
                        ' Four-byte floats laid out back to back: low, high, hysteresis of alarm
                        ' 1, then alarm 2 from +26 and alarm 3 from +38.
                        Properties.Probe(n).Alert1Low = ByteToFloat(Answer.Data, RecordStart + 14)
                        Properties.Probe(n).Alert1High = ByteToFloat(Answer.Data, RecordStart + 18)
                        Properties.Probe(n).Alert1Hysterese = ByteToFloat(Answer.Data, RecordStart + 22)
                        Properties.Probe(n).Alert2Low = ByteToFloat(Answer.Data, RecordStart + 26)
                        Properties.Probe(n).Alert2High = ByteToFloat(Answer.Data, RecordStart + 30)
                        Properties.Probe(n).Alert2Hysterese = ByteToFloat(Answer.Data, RecordStart + 34)
                        Properties.Probe(n).Alert3Low = ByteToFloat(Answer.Data, RecordStart + 38)
                        Properties.Probe(n).Alert3High = ByteToFloat(Answer.Data, RecordStart + 42)
                        Properties.Probe(n).Alert3Hysterese = ByteToFloat(Answer.Data, RecordStart + 46)
                        Properties.Probe(n).Calc = Answer.Data(RecordStart + 50)
                        Properties.Probe(n).PressSource = Answer.Data(RecordStart + 51)
                        Properties.Probe(n).PressureConst = ByteToFloat(Answer.Data, RecordStart + 52)
                        ' Four reserve bytes; the length 4 later tells WriteProperties this came
                        ' from a hygro record.
                        ReDim Properties.Probe(n).Reserve(3)
                        Array.Copy(Answer.Data, RecordStart + 56, Properties.Probe(n).Reserve, 0, 4)
                    ElseIf Properties.Probe(n).ProbeType = eProbeType.ANALOG Or Properties.Probe(n).ProbeType = eProbeType.PRESSURE Then
                        Properties.Probe(n).Description = ByteToString(Answer.Data, RecordStart + 1, 12)
                        Properties.Probe(n).Description = Properties.Probe(n).Description.TrimEnd
                        If (Answer.Data(RecordStart + 13) And 1) = 1 Then Properties.Probe(n).Alert1Enable = True Else Properties.Probe(n).Alert1Enable = False

                        Properties.Probe(n).Alert1Low = ByteToFloat(Answer.Data, RecordStart + 14)
                        Properties.Probe(n).Alert1High = ByteToFloat(Answer.Data, RecordStart + 18)
                        Properties.Probe(n).Alert1Hysterese = ByteToFloat(Answer.Data, RecordStart + 22)
                        ' LowVoltage, HighVoltage, LowRange and HighRange take offsets 26 to 41,
                        ' the same bytes that hold alarm 2 and half of alarm 3 in the hygro
                        ' layout.
                        Properties.Probe(n).LowVoltage = ByteToFloat(Answer.Data, RecordStart + 26)
                        Properties.Probe(n).HighVoltage = ByteToFloat(Answer.Data, RecordStart + 30)
                        Properties.Probe(n).LowRange = ByteToFloat(Answer.Data, RecordStart + 34)
                        Properties.Probe(n).HighRange = ByteToFloat(Answer.Data, RecordStart + 38)

                        ' Four-character unit text at 42 to 45, pressure unit byte at 46.
                        Properties.Probe(n).Unit = ByteToString(Answer.Data, RecordStart + 42, 4)
                        Properties.Probe(n).PressureUnit = Answer.Data(RecordStart + 46)

                        ' Single byte at 47.
                        Properties.Probe(n).SetupTime = Answer.Data(RecordStart + 47)

                        ' Twelve bytes 48 to 59; the length 12 marks the analog origin for
                        ' WriteProperties.
                        ReDim Properties.Probe(n).Reserve(11)
                        Array.Copy(Answer.Data, RecordStart + 48, Properties.Probe(n).Reserve, 0, 12)
                    End If
                Next
                ' Converts probes 0 to 6 from the device's metric values into the selected display
                ' units. Running it twice would convert twice, which is why WriteProperties
                ' converts back to metric first.
                ConvertToEnglish(Properties)

                ' Probe 7 uses its own short record from 829 and is outside the conversion above.
                Properties.Probe(7).Description = ByteToString(Answer.Data, 829, 12)
                Properties.Probe(7).Description = Properties.Probe(7).Description.TrimEnd
                Properties.Probe(7).Alert1Enable = Answer.Data(842)

                ' Highs are single bytes for this entry; anything above 1 is stored as 1, so the
                ' value is always 0 or 1 after a read.
                Properties.Probe(7).Alert1High = Answer.Data(843)
                If Properties.Probe(7).Alert1High > 1 Then Properties.Probe(7).Alert1High = 1

                Properties.Probe(7).Alert2Enable = Answer.Data(844)

                Properties.Probe(7).Alert2High = Answer.Data(845)
                If Properties.Probe(7).Alert2High > 1 Then Properties.Probe(7).Alert2High = 1

                ' Bytes 856 to 867; bytes 846 to 855 are not decoded.
                ReDim Properties.Reserve3(11)
                Array.Copy(Answer.Data, 856, Properties.Reserve3, 0, 12)

                ' Name 868 to 882, identifier from 883, programming date 892 to 895, the last four
                ' bytes of the properties block.
                Properties.HW4UserName = ByteToString(Answer.Data, 868, 15)
                Properties.HW4ID = GetHW4ID(Answer.Data, 883)
                Properties.ProgramingDate = ByteToTime(Answer.Data, 892, 4)

                '--------------------------------
                Array.Copy(Answer.Data, 896, Data, 0, 246)
                ' Must run before the firmware check below, which reads FirmwareRelease from the
                ' StatusInfo filled here.
                GetStatusValues(Data)

                ' A plain string comparison, character by character: "V1.1b" is older than
                ' "V1.2a", and so is "V1.10". For older firmware DeleteOldFiles is forced to 0.
                If StatusInfo.FirmwareRelease < "V1.2a" Then
                    Properties.DeleteOldFiles = 0
                End If
            End If

            Return Result

        Catch ex As Exception
            ' An exception after decoding started leaves Properties partly updated while the call
            ' reports UNKNOWN_ERROR.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return eCode.UNKNOWN_ERROR
        End Try
    End Function


    ''' <summary>
    ''' Packs the caller's tsProperties into the 896-byte block at the offsets ReadProperties
    ''' decodes and sends it as four numbered blocks. The object needs its reserve arrays and each
    ''' used probe's Reserve allocated, as ReadProperties or ReadPropertiesFromFile leave them.
    ''' </summary>
    Public Function WriteProperties(Properties As tsProperties) As eCode
        ' Zero-initialised, so every byte no field covers (such as 301 only if set, 328, 828, 846
        ' to 855) is sent as 0.
        Dim Data(896 - 1) As Byte
        Dim Block(223) As Byte
        Dim Answer As BinaryProtocol.tsProtocol
        Dim Result As BinaryProtocol.eCODE
        Try

            ' Converts the caller's object in place and back to the display units once the buffer
            ' is packed; the padding and the ProgramingDate stamp below stay in it.
            ConvertToMetric(Properties)

            ' Comparing with "" also matches Nothing in Visual Basic, so missing strings become
            ' one space and PadRight below cannot fail on them.
            If Properties.UserData = "" Then Properties.UserData = " "
            If Properties.SubDirectory = "" Then Properties.SubDirectory = " "
            If Properties.DeviceLockPassword = "" Then Properties.DeviceLockPassword = " "
            If Properties.Usertext = "" Then Properties.Usertext = " "
            'User Data 0..223
            Properties.UserData = Properties.UserData.PadRight(160)
            ' Each text is padded to its exact field width, and the caller's object keeps the
            ' padded value afterwards.
            Properties.SubDirectory = Properties.SubDirectory.PadRight(8)
            Properties.DeviceLockPassword = Properties.DeviceLockPassword.PadRight(8)
            Properties.Usertext = Properties.Usertext.PadRight(30)

            StringToArray(Properties.UserData, Data, 0, 160)
            StringToArray(Properties.SubDirectory, Data, 160, 8)
            StringToArray(Properties.DeviceLockPassword, Data, 168, 8)
            ' Reserve1 goes back to 176 to 219 as read; Array.Copy throws if it was never
            ' allocated, which ends the call with UNKNOWN_ERROR.
            Array.Copy(Properties.Reserve1, 0, Data, 176, 44)
            StringToArray(Properties.Usertext, Data, 220, 30)
            ' Boolean to Byte gives 255 for True and 0 for False. Integer fields written here must
            ' fit in 0 to 255.
            Data(250) = Properties.LoggUserdata
            Data(251) = Properties.LogReserve1
            Data(252) = Properties.LoggfileMode
            Data(253) = Properties.DeleteOldFiles
            ' Three bytes, matching the three that ReadProperties copied out.
            Array.Copy(Properties.LogReserve2, 0, Data, 254, 3)
            Data(257) = Properties.BuzzerAtKeyPress
            Data(258) = Properties.BuzzerAtAlert
            Data(259) = Properties.BuzzerAtError
            Data(260) = Properties.BuzzerFrequence
            Array.Copy(Properties.BuzzerReserve, 0, Data, 261, 4)
            Data(265) = Properties.DisplayMode
            Data(266) = Properties.DisplayAccuracy
            Data(267) = Properties.DisplayProbeNr
            ' 16-bit word at 268.
            WordToArray(Properties.DisplayInterval, Data, 268)
            Data(270) = Properties.DisplayTrend
            Data(271) = Properties.DisplayAutoSwitchMode
            Data(272) = Properties.DisplayAutoOff
            Data(273) = Properties.DisplayTempCompensation
            Data(274) = Properties.DisplayKontrast
            Data(275) = Properties.BacklightMode


            Array.Copy(Properties.DisplayReserve, 0, Data, 276, 5)


            Data(281) = Properties.LedRedEnable
            Data(282) = Properties.LedGreenEnable

            ' Alarm flags rebuilt from zero: all three enabled gives 7, flash plus low battery
            ' gives 5.
            Data(289) = 0
            If Properties.EnableFlashAlert = True Then Data(289) += 1
            If Properties.EnablePowerSupplyAlert = True Then Data(289) += 2
            If Properties.EnableLowBattAlert = True Then Data(289) += 4

            Data(283) = Properties.KeyDisable
            Data(284) = Properties.KeyMenuReadOnly

            ' Only four bytes, 285 to 288, so the flag byte 289 set above is not overwritten.
            Array.Copy(Properties.KeyReserve, 0, Data, 285, 4)

            Data(290) = Properties.UartTimeout
            ' The marker is sent back as read. When ReadProperties had substituted the UART
            ' defaults, the device receives those defaults with its original marker byte.
            Data(291) = Properties.UartChksum
            Data(292) = Properties.UartBaudrate
            Data(293) = Properties.UartParity
            Data(294) = Properties.UartDatabits
            Data(295) = Properties.UartStopbits

            Array.Copy(Properties.UartReserve, 0, Data, 296, 3)

            Data(299) = Properties.BluetoothPower

            ' Bytes 300 to 305 carry the _unused members: two flags and a four-byte capacity at
            ' 302.
            Data(300) = Properties.PowerOffEnable_unused
            Data(301) = Properties.AutoPowerOff_unused

            LongToArray(Properties.BattCapacity_unused, Data, 302)
            Data(306) = Properties.BattTyp
            Array.Copy(Properties.PowerReserve, 0, Data, 307, 4)
            ' Asc stores each separator as a single byte.
            Data(311) = Asc(Properties.DateSeparator)
            Data(312) = Asc(Properties.TimeSeparator)
            Data(313) = Properties.DateFormat
            Data(314) = Properties.Language_unused
            Data(315) = Asc(Properties.DecimalSeparator)
            Data(316) = CType(Properties.UnitTemperature, Byte)
            Data(317) = CType(Properties.UnitHumidity, Byte)

            ' Two spaces stand in for a missing custom unit so both bytes of the field are
            ' written.
            If Properties.UnitHumidityString = "" Then Properties.UnitHumidityString = "  "
            StringToArray(Properties.UnitHumidityString, Data, 318, 2)
            Data(320) = CType(Properties.UnitPressure, Byte)
            Data(321) = CType(Properties.UnitEnthalpie, Byte)
            Data(322) = CType(Properties.UnitConcentration, Byte)
            Data(323) = CType(Properties.UnitAbsHumi, Byte)


            ' für HygroLogExp
            Data(324) = Properties.LedRedHoldAlert

            'Reserve2
            Array.Copy(Properties.Reserve2, 0, Data, 349, 59)

            ' Relays are packed after Reserve2 on purpose in effect: their bytes 349 to 364
            ' override the overlapping start of Reserve2.
            Dim RecordStart As Integer
            For n As Integer = 0 To 1
                RecordStart = 325 + n * 20
                Data(RecordStart) = CType(Properties.Relais(n).OnProbe1, Byte)
                Data(RecordStart + 1) = CType(Properties.Relais(n).OnProbe2, Byte)
                Data(RecordStart + 2) = CType(Properties.Relais(n).OnProbe3, Byte)
                Data(RecordStart + 3) = CType(Properties.Relais(n).OnDigitalInput, Byte)
                Data(RecordStart + 4) = CType(Properties.Relais(n).OnHardware, Byte)
                Data(RecordStart + 6) = CType(Properties.Relais(n).OffConfig, Byte)
                Data(RecordStart + 7) = CType(Properties.Relais(n).Weekdays, Byte)
                ' Inverse of the read: seconds since 1980-01-01 divided by 5, so 1980-01-01
                ' 01:00:00 becomes 3600 \ 5 = 720. Integer division drops any remainder below 5 s.
                WordToArray(CType(DateDiff(DateInterval.Second, New Date(1980, 1, 1), Properties.Relais(n).Starttime) \ 5, Integer), Data, RecordStart + 8)
                WordToArray(CType(DateDiff(DateInterval.Second, New Date(1980, 1, 1), Properties.Relais(n).Stoptime) \ 5, Integer), Data, RecordStart + 10)
                ' Delays in seconds become 5-second units; 62 s is sent as 12.
                WordToArray(Properties.Relais(n).OnDelay \ 5, Data, RecordStart + 12)
                WordToArray(Properties.Relais(n).OffDelay \ 5, Data, RecordStart + 14)
                ' Reserve entries are Integers but occupy one byte each; values must fit in 0 to
                ' 255.
                Data(RecordStart + 16) = CType(Properties.Relais(n).Reserve(0), Byte)
                Data(RecordStart + 17) = CType(Properties.Relais(n).Reserve(1), Byte)
                Data(RecordStart + 18) = CType(Properties.Relais(n).Reserve(2), Byte)
                Data(RecordStart + 19) = CType(Properties.Relais(n).Reserve(3), Byte)
            Next

            ' Records at 408 + 60n for probes 0 to 6, using the same type-dependent layouts as
            ' ReadProperties.
            For n As Integer = 0 To 6
                RecordStart = 408 + (60 * n)
                Data(RecordStart) = CType(Properties.Probe(n).ProbeType, Byte)

                ' The type byte was written first, so a probe whose type fits neither branch sends
                ' only that byte and 59 zeros.
                If Properties.Probe(n).ProbeType = eProbeType.HYGROCLIP Or Properties.Probe(n).ProbeType = eProbeType.HYGROCLIP2 Or Properties.Probe(n).ProbeType = eProbeType.PT100 Then
                    If Properties.Probe(n).Description = "" Then Properties.Probe(n).Description = " "
                    Properties.Probe(n).Description = Properties.Probe(n).Description.PadRight(12)
                    StringToArray(Properties.Probe(n).Description, Data, RecordStart + 1, 12)

                    ' Bit 0 is assigned, then bits 1 and 2 are added, giving 0 to 7.
                    If Properties.Probe(n).Alert1Enable = True Then Data(RecordStart + 13) = 1 Else Data(RecordStart + 13) = 0
                    If Properties.Probe(n).Alert2Enable = True Then Data(RecordStart + 13) += 2
                    If Properties.Probe(n).Alert3Enable = True Then Data(RecordStart + 13) += 4

                    ' Values here are already metric after ConvertToMetric.
                    FloatToArray(Properties.Probe(n).Alert1Low, Data, RecordStart + 14)
                    FloatToArray(Properties.Probe(n).Alert1High, Data, RecordStart + 18)
                    FloatToArray(Properties.Probe(n).Alert1Hysterese, Data, RecordStart + 22)
                    FloatToArray(Properties.Probe(n).Alert2Low, Data, RecordStart + 26)
                    FloatToArray(Properties.Probe(n).Alert2High, Data, RecordStart + 30)
                    FloatToArray(Properties.Probe(n).Alert2Hysterese, Data, RecordStart + 34)
                    FloatToArray(Properties.Probe(n).Alert3Low, Data, RecordStart + 38)
                    FloatToArray(Properties.Probe(n).Alert3High, Data, RecordStart + 42)
                    FloatToArray(Properties.Probe(n).Alert3Hysterese, Data, RecordStart + 46)
                    ' Calc and PressSource are single bytes at 50 and 51, PressureConst a float at
                    ' 52.
                    Data(RecordStart + 50) = CType(Properties.Probe(n).Calc, Byte)
                    Data(RecordStart + 51) = CType(Properties.Probe(n).PressSource, Byte)
                    FloatToArray(Properties.Probe(n).PressureConst, Data, RecordStart + 52)

                    ' Reserve straight from a hygro read: all four bytes go back to 56 to 59.
                    ' Reserve must not be Nothing, since its Length is read.
                    If Properties.Probe(n).Reserve.Length = 4 Then
                        Array.Copy(Properties.Probe(n).Reserve, 0, Data, RecordStart + 56, 4)
                    End If

                    ' A 12-byte reserve from an analog read covered 48 to 59, so its indices 8 to
                    ' 11 are the bytes that sat at 56 to 59.
                    If Properties.Probe(n).Reserve.Length = 12 Then
                        Array.Copy(Properties.Probe(n).Reserve, 8, Data, RecordStart + 56, 4)
                    End If

                    ' A 34-byte reserve from the file reader: its last four entries, 30 to 33,
                    ' fill 56 to 59. Any other length leaves those bytes at 0.
                    If Properties.Probe(n).Reserve.Length = 34 Then
                        Array.Copy(Properties.Probe(n).Reserve, 30, Data, RecordStart + 56, 4)
                    End If

                ElseIf Properties.Probe(n).ProbeType = eProbeType.ANALOG Or Properties.Probe(n).ProbeType = eProbeType.PRESSURE Then
                    ' Same text handling as the hygro branch; the Unit field below gets the same
                    ' treatment with a width of 4.
                    If Properties.Probe(n).Description = "" Then Properties.Probe(n).Description = " "
                    Properties.Probe(n).Description = Properties.Probe(n).Description.PadRight(12)
                    StringToArray(Properties.Probe(n).Description, Data, RecordStart + 1, 12)
                    If Properties.Probe(n).Alert1Enable = True Then
                        Data(RecordStart + 13) = 1
                    Else
                        Data(RecordStart + 13) = 0
                    End If
                    FloatToArray(Properties.Probe(n).Alert1Low, Data, RecordStart + 14)
                    FloatToArray(Properties.Probe(n).Alert1High, Data, RecordStart + 18)
                    FloatToArray(Properties.Probe(n).Alert1Hysterese, Data, RecordStart + 22)
                    FloatToArray(Properties.Probe(n).LowVoltage, Data, RecordStart + 26)
                    FloatToArray(Properties.Probe(n).HighVoltage, Data, RecordStart + 30)
                    FloatToArray(Properties.Probe(n).LowRange, Data, RecordStart + 34)
                    FloatToArray(Properties.Probe(n).HighRange, Data, RecordStart + 38)

                    ' Four-character unit, padded like the description.
                    If Properties.Probe(n).Unit = "" Then Properties.Probe(n).Unit = " "
                    Properties.Probe(n).Unit = Properties.Probe(n).Unit.PadRight(4)
                    StringToArray(Properties.Probe(n).Unit, Data, RecordStart + 42, 4)
                    Data(RecordStart + 46) = CType(Properties.Probe(n).PressureUnit, Byte)
                    Data(RecordStart + 47) = Properties.Probe(n).SetupTime

                    ' A 4-byte reserve fills only 56 to 59 and leaves 48 to 55 zero.
                    If Properties.Probe(n).Reserve.Length = 4 Then
                        Array.Copy(Properties.Probe(n).Reserve, 0, Data, RecordStart + 56, 4)
                    End If

                    ' A 12-byte reserve from an analog read restores 48 to 59 exactly as read.
                    If Properties.Probe(n).Reserve.Length = 12 Then
                        Array.Copy(Properties.Probe(n).Reserve, 0, Data, RecordStart + 48, 12)
                    End If

                    ' A 34-byte reserve from the file reader supplies its last ten entries, 24 to
                    ' 33, for 50 to 59; 48 and 49 stay 0.
                    If Properties.Probe(n).Reserve.Length = 34 Then
                        Array.Copy(Properties.Probe(n).Reserve, 24, Data, RecordStart + 50, 10)
                    End If

                End If
            Next
            ' Probe 7 short record at 829: description, then enable and high bytes at 842 to 845.
            If Properties.Probe(7).Description = "" Then Properties.Probe(7).Description = " "
            Properties.Probe(7).Description = Properties.Probe(7).Description.PadRight(12)
            StringToArray(Properties.Probe(7).Description, Data, 829, 12)
            Data(842) = Properties.Probe(7).Alert1Enable
            ' CType rounds the Single to a Byte, so 0.6 is sent as 1; ReadProperties clamps
            ' anything above 1 back to 1.
            Data(843) = CType(Properties.Probe(7).Alert1High, Byte)
            Data(844) = Properties.Probe(7).Alert2Enable
            Data(845) = CType(Properties.Probe(7).Alert2High, Byte)

            ' Reserve3 back to 856 to 867, as read.
            Array.Copy(Properties.Reserve3, 0, Data, 856, 12)

            StringToArray(Properties.HW4UserName, Data, 868, 15)
            PutHW4ID(Properties.HW4ID, Data, 883)

            ' Stamps the caller's object with the current time as well as the buffer, so
            ' ProgramingDate reflects the last write attempt.
            Properties.ProgramingDate = Now
            DateToArray(Properties.ProgramingDate, Data, 892)
            ConvertToEnglish(Properties)


            ' 4 × 224 = 896 bytes, block number as sub-index, with literal 10 as the command,
            ' equal to eCommand.WriteProperties. Blocks already acknowledged stay on the device if
            ' a later one fails.
            For i As Integer = 0 To 3
                Array.Copy(Data, i * 224, Block, 0, 224)
                Result = Write(10, i, Block, Answer, 1000)

                If Result = BinaryProtocol.eCODE.SUCCESS Then
                    ' The 100 ms pause after each acknowledged block gives the device time before
                    ' the next one arrives.
                    If Answer.Code = 0 Then
                        Thread.Sleep(100)
                    Else
                        Result = BinaryProtocol.eCODE.DATA_ERROR
                        Exit For
                    End If
                Else
                    ' A transport failure stops the sequence and its code is returned.
                    Exit For
                End If
            Next

            Return Result

        Catch ex As Exception
            ' An exception between ConvertToMetric and ConvertToEnglish leaves the caller's object
            ' holding metric values.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return eCode.UNKNOWN_ERROR
        End Try
    End Function


    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    Public Function ReadPropertiesFromFile(ByVal FileName As String, ByRef Properties As tsProperties) As Boolean
        ' Parses the INI-style file from WritePropertiesToFile into Properties, overwriting only
        ' the keys it finds. The outer loop reads one line and tests it against each section
        ' header. A section loop stops on a blank line, end of file or, for probes, the next probe
        ' header, which the increasing index of the For loop then matches in the same pass.
        Dim Reader As StreamReader
        Dim Values() As String

        Try
            ' Passed by reference, so a caller with Nothing receives a new object with probes and
            ' relays already created.
            If Properties Is Nothing Then Properties = New tsProperties

            ' Encoding.Default matches the encoding WritePropertiesToFile uses.
            Reader = New StreamReader(FileName, System.Text.Encoding.Default)

            Do

                ' An empty file makes ReadLine return Nothing here, CompareTo then throws, and the
                ' call returns False.
                Dim S As String = Reader.ReadLine

                ' User data spans several lines: each is appended with CR LF until the
                ' [Properties] header, end of file, or 200 characters have accumulated.
                If S.CompareTo(TitleUserData) = 0 Then
                    Properties.UserData = ""
                    Do
                        S = Reader.ReadLine
                        If S.CompareTo(TitleProperties) = 0 Then Exit Do
                        ' The blank line that WritePropertiesToFile writes after the user data is
                        ' appended too, so the text gains an extra CR LF on each round trip.
                        Properties.UserData &= S & Chr(13) & Chr(10)
                    Loop Until Reader.Peek() = -1 Or Properties.UserData.Length >= 200
                End If

                ' Runs in the same pass when the user-data loop stopped on this header; otherwise
                ' matches a [Properties] line read by the outer loop.
                If S.CompareTo(TitleProperties) = 0 Then
                    Do
                        S = Reader.ReadLine
                        ' Splitting on "=" keeps only the text up to a second "=", so
                        ' "Usertext=a=b" loads as "a". A matching key with no "=" throws, because
                        ' Values(1) does not exist.
                        Values = S.Split(CType("=", Char))
                        If Values(0).CompareTo(KeySubDirectory) = 0 Then Properties.SubDirectory = Values(1)
                        If Values(0).CompareTo(KeyUsertext) = 0 Then Properties.Usertext = Values(1)
                        ' Strings are converted implicitly to the property's type: "True" and
                        ' "False" for Booleans, numeric text for bytes and integers. Unconvertible
                        ' text throws and the load returns False.
                        If Values(0).CompareTo(KeyLoggUserdata) = 0 Then Properties.LoggUserdata = Values(1)
                        If Values(0).CompareTo(KeyLoggfileMode) = 0 Then Properties.LoggfileMode = Values(1)
                        If Values(0).CompareTo(KeyDeleteOldFiles) = 0 Then Properties.DeleteOldFiles = Values(1)

                        If Values(0).CompareTo(KeyBuzzerAtKeyPress) = 0 Then Properties.BuzzerAtKeyPress = Values(1)
                        If Values(0).CompareTo(KeyBuzzerAtAlert) = 0 Then Properties.BuzzerAtAlert = Values(1)
                        If Values(0).CompareTo(KeyBuzzerAtError) = 0 Then Properties.BuzzerAtError = Values(1)
                        If Values(0).CompareTo(KeyBuzzerFrequence) = 0 Then Properties.BuzzerFrequence = Values(1)
                        If Values(0).CompareTo(KeyDisplayMode) = 0 Then Properties.DisplayMode = Values(1)
                        If Values(0).CompareTo(KeyDisplayAccuracy) = 0 Then Properties.DisplayAccuracy = Values(1)
                        If Values(0).CompareTo(KeyDisplayProbeNr) = 0 Then Properties.DisplayProbeNr = Values(1)
                        If Values(0).CompareTo(KeyDisplayInterval) = 0 Then Properties.DisplayInterval = Values(1)
                        If Values(0).CompareTo(KeyDisplayTrend) = 0 Then Properties.DisplayTrend = Values(1)
                        If Values(0).CompareTo(KeyDisplayAutoChangeProbe) = 0 Then Properties.DisplayAutoSwitchMode = Values(1)
                        If Values(0).CompareTo(KeyDisplayAutoOff) = 0 Then Properties.DisplayAutoOff = Values(1)
                        If Values(0).CompareTo(KeyDisplayTempKomp) = 0 Then Properties.DisplayTempCompensation = Values(1)
                        If Values(0).CompareTo(KeyDisplayKontrast) = 0 Then Properties.DisplayKontrast = Values(1)
                        If Values(0).CompareTo(KeyBacklightMode) = 0 Then Properties.BacklightMode = Values(1)

                        If Values(0).CompareTo(KeyLedRedEnable) = 0 Then Properties.LedRedEnable = Values(1)
                        If Values(0).CompareTo(KeyLedGreenEnable) = 0 Then Properties.LedGreenEnable = Values(1)
                        If Values(0).CompareTo(KeyLedHoldAlert) = 0 Then Properties.LedRedHoldAlert = Values(1)
                        If Values(0).CompareTo(KeyEnableFlashAlert) = 0 Then Properties.EnableFlashAlert = Values(1)
                        If Values(0).CompareTo(KeyEnablePowerSupplyAlert) = 0 Then Properties.EnablePowerSupplyAlert = Values(1)
                        If Values(0).CompareTo(KeyEnableLowBattAlert) = 0 Then Properties.EnableLowBattAlert = Values(1)
                        If Values(0).CompareTo(KeyKeyDisable) = 0 Then Properties.KeyDisable = Values(1)
                        If Values(0).CompareTo(KeyMenuDisable) = 0 Then Properties.KeyMenuReadOnly = Values(1)

                        If Values(0).CompareTo(KeyUartBaudrate) = 0 Then Properties.UartBaudrate = Values(1)
                        If Values(0).CompareTo(KeyUartDatabits) = 0 Then Properties.UartDatabits = Values(1)
                        If Values(0).CompareTo(KeyUartStopbits) = 0 Then Properties.UartStopbits = Values(1)
                        If Values(0).CompareTo(KeyUartParity) = 0 Then Properties.UartParity = Values(1)
                        If Values(0).CompareTo(KeyUartTimeout) = 0 Then Properties.UartTimeout = Values(1)

                        If Values(0).CompareTo(KeyBattTyp) = 0 Then Properties.BattTyp = Values(1)

                        ' A separator string is converted to Char, which keeps its first
                        ' character.
                        If Values(0).CompareTo(KeyDateSeparator) = 0 Then Properties.DateSeparator = Values(1)
                        If Values(0).CompareTo(KeyTimeSeparator) = 0 Then Properties.TimeSeparator = Values(1)
                        If Values(0).CompareTo(KeyDecimalSeparator) = 0 Then Properties.DecimalSeparator = Values(1)
                        If Values(0).CompareTo(KeyDateFormat) = 0 Then Properties.DateFormat = Values(1)

                        If Values(0).CompareTo(KeyUnitHumidity) = 0 Then Properties.UnitHumidity = Values(1)
                        If Values(0).CompareTo(KeyUnitHumidityString) = 0 Then Properties.UnitHumidityString = Values(1)
                        If Values(0).CompareTo(KeyUnitTemperature) = 0 Then Properties.UnitTemperature = Values(1)
                        If Values(0).CompareTo(KeyUnitPressure) = 0 Then Properties.UnitPressure = Values(1)
                        If Values(0).CompareTo(KeyUnitEnthalpie) = 0 Then Properties.UnitEnthalpie = Values(1)
                        If Values(0).CompareTo(KeyUnitAbsHumi) = 0 Then Properties.UnitAbsHumi = Values(1)
                        If Values(0).CompareTo(KeyUnitConcentration) = 0 Then Properties.UnitConcentration = Values(1)

                    Loop Until Reader.Peek() = -1 Or S.Trim = ""
                End If
                Dim i As Integer
                ' Tests headers "[Probe0]" to "[Probe7]" in ascending order. A probe loop that
                ' ends on the next probe's header leaves that header in S, so the next iteration
                ' handles it at once.
                For i = 0 To 7
                    If S.CompareTo(TitleProbe & Format(i, "") & "]") = 0 Then
                        Do
                            S = Reader.ReadLine
                            Values = S.Split(CType("=", Char))
                            ' Numeric probe values go through RoVal; text values (Description,
                            ' Unit) are taken as they stand.
                            If Values(0).CompareTo(KeyProbeType) = 0 Then Properties.Probe(i).ProbeType = RoVal(Values(1))
                            If Values(0).CompareTo(KeyDescription) = 0 Then Properties.Probe(i).Description = Values(1)

                            If Values(0).CompareTo(KeyAlert1Enable) = 0 Then Properties.Probe(i).Alert1Enable = Values(1)
                            If Values(0).CompareTo(KeyAlert1Low) = 0 Then Properties.Probe(i).Alert1Low = RoVal(Values(1))
                            If Values(0).CompareTo(KeyAlert1High) = 0 Then Properties.Probe(i).Alert1High = RoVal(Values(1))
                            If Values(0).CompareTo(KeyAlert1Hysterese) = 0 Then Properties.Probe(i).Alert1Hysterese = RoVal(Values(1))

                            If Values(0).CompareTo(KeyAlert2Enable) = 0 Then Properties.Probe(i).Alert2Enable = Values(1)
                            If Values(0).CompareTo(KeyAlert2Low) = 0 Then Properties.Probe(i).Alert2Low = RoVal(Values(1))
                            If Values(0).CompareTo(KeyAlert2High) = 0 Then Properties.Probe(i).Alert2High = RoVal(Values(1))
                            If Values(0).CompareTo(KeyAlert2Hysterese) = 0 Then Properties.Probe(i).Alert2Hysterese = RoVal(Values(1))

                            If Values(0).CompareTo(KeyAlert3Enable) = 0 Then Properties.Probe(i).Alert3Enable = Values(1)
                            If Values(0).CompareTo(KeyAlert3Low) = 0 Then Properties.Probe(i).Alert3Low = RoVal(Values(1))
                            If Values(0).CompareTo(KeyAlert3High) = 0 Then Properties.Probe(i).Alert3High = RoVal(Values(1))
                            If Values(0).CompareTo(KeyAlert3Hysterese) = 0 Then Properties.Probe(i).Alert3Hysterese = RoVal(Values(1))


                            If Values(0).CompareTo(KeyCalc) = 0 Then Properties.Probe(i).Calc = RoVal(Values(1))
                            If Values(0).CompareTo(KeyPressSource) = 0 Then Properties.Probe(i).PressSource = RoVal(Values(1))
                            If Values(0).CompareTo(KeyPressureConst) = 0 Then Properties.Probe(i).PressureConst = RoVal(Values(1))

                            If Values(0).CompareTo(KeyLowVoltage) = 0 Then Properties.Probe(i).LowVoltage = RoVal(Values(1))
                            If Values(0).CompareTo(KeyHighVoltage) = 0 Then Properties.Probe(i).HighVoltage = RoVal(Values(1))
                            If Values(0).CompareTo(KeyLowRange) = 0 Then Properties.Probe(i).LowRange = RoVal(Values(1))
                            If Values(0).CompareTo(KeyHighRange) = 0 Then Properties.Probe(i).HighRange = RoVal(Values(1))
                            If Values(0).CompareTo(KeyUnit) = 0 Then Properties.Probe(i).Unit = Values(1)
                            If Values(0).CompareTo(KeyPressureUnit) = 0 Then Properties.Probe(i).PressureUnit = RoVal(Values(1))

                        Loop Until S.CompareTo(TitleProbe & Format(i + 1, "") & "]") = 0 Or Reader.Peek() = -1 Or S.Trim = ""
                        ' 34 zero bytes, a length no other reader produces, so WriteProperties can
                        ' tell these settings came from a file.
                        ReDim Properties.Probe(i).Reserve(33) '34 frei lassen

                    End If
                Next
                ' Relay sections "[Relay0]" and "[Relay1]". Each ends at the blank line
                ' WritePropertiesToFile writes after it, or at end of file.
                For i = 0 To 1
                    If S.CompareTo(TitleRelais & Format(i, "") & "]") = 0 Then
                        Do
                            S = Reader.ReadLine
                            Values = S.Split(CType("=", Char))
                            If Values(0).CompareTo(KeyOnProbe1) = 0 Then Properties.Relais(i).OnProbe1 = Val(Values(1))
                            If Values(0).CompareTo(KeyOnProbe2) = 0 Then Properties.Relais(i).OnProbe2 = Val(Values(1))
                            If Values(0).CompareTo(KeyOnProbe3) = 0 Then Properties.Relais(i).OnProbe3 = Val(Values(1))
                            If Values(0).CompareTo(KeyOnDigitalInput) = 0 Then Properties.Relais(i).OnDigitalInput = Val(Values(1))
                            If Values(0).CompareTo(KeyOnHardware) = 0 Then Properties.Relais(i).OnHardware = Val(Values(1))

                            If Values(0).CompareTo(KeyOffConfig) = 0 Then Properties.Relais(i).OffConfig = Val(Values(1))
                            If Values(0).CompareTo(KeyWeekdays) = 0 Then Properties.Relais(i).Weekdays = Val(Values(1))

                            ' Files store 5-second steps; 720 becomes 1980-01-01 01:00:00.
                            If Values(0).CompareTo(KeyStarttime) = 0 Then Properties.Relais(i).Starttime = DateAdd(DateInterval.Second, Val(Values(1)) * 5, New Date(1980, 1, 1))
                            If Values(0).CompareTo(KeyStoptime) = 0 Then Properties.Relais(i).Stoptime = DateAdd(DateInterval.Second, Val(Values(1)) * 5, New Date(1980, 1, 1))
                            ' Delays are read as seconds, the same unit the object uses.
                            If Values(0).CompareTo(KeyOnDelay) = 0 Then Properties.Relais(i).OnDelay = Val(Values(1))
                            If Values(0).CompareTo(KeyOffDelay) = 0 Then Properties.Relais(i).OffDelay = Val(Values(1))

                        Loop Until S.CompareTo(TitleProbe & Format(i + 1, "") & "]") = 0 Or Reader.Peek() = -1 Or S.Trim = ""
                        ' Four zero reserve entries, which WriteProperties packs into bytes 16 to
                        ' 19 of the relay record.
                        ReDim Properties.Relais(i).Reserve(3)

                    End If
                Next
            Loop Until Reader.Peek() = -1


            ' ReDim Preserve keeps contents from an earlier ReadProperties and only ensures each
            ' reserve is at least as long as WriteProperties copies from it. For example, Reserve2
            ' needs 59 bytes and gets 83.
            ReDim Preserve Properties.Reserve1(51)
            ReDim Preserve Properties.LogReserve2(3)
            ReDim Preserve Properties.BuzzerReserve(3)
            ReDim Preserve Properties.DisplayReserve(5)
            ReDim Preserve Properties.KeyReserve(4)
            ReDim Preserve Properties.UartReserve(2)
            ReDim Preserve Properties.PowerReserve(3)
            ReDim Preserve Properties.Reserve2(82)
            ReDim Preserve Properties.Reserve3(19)

            ' Closing here and in the Catch releases the file on both paths.
            Reader.Close()
            Return True

        Catch ex As Exception
            ' On failure Properties keeps whatever was parsed before the error.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            If Reader IsNot Nothing Then Reader.Close()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the text format that ReadPropertiesFromFile parses: a device header, the user data,
    ''' one key=value properties section, eight probe sections and two relay sections. Each section
    ''' is closed by a blank line.
    ''' </summary>
    Public Function WritePropertiesToFile(ByVal FileName As String, ByRef Properties As tsProperties) As Boolean
        Dim Writer As StreamWriter
        Try
            Dim File As New IO.FileInfo(FileName)
            ' Resets attributes so a read-only file of the same name can be overwritten instead of
            ' failing.
            If File.Exists = True Then File.Attributes = IO.FileAttributes.Normal

            Writer = New StreamWriter(FileName, False, System.Text.Encoding.Default)

            ' The [DEVICE] header and its name line match no section the reader knows, so the
            ' reader skips them.
            Writer.WriteLine("[DEVICE]")
            Writer.WriteLine("HygroLogNT")
            Writer.WriteLine("")

            ' User data is written raw, so any line breaks inside it become separate lines, which
            ' the reader re-joins until it meets [Properties].
            Writer.WriteLine(TitleUserData)
            Writer.WriteLine(Properties.UserData)
            Writer.WriteLine("")
            Writer.WriteLine(TitleProperties)
            Writer.WriteLine(KeySubDirectory & "=" & Properties.SubDirectory)
            Writer.WriteLine(KeyUsertext & "=" & Properties.Usertext)
            ' String concatenation writes Booleans as "True" or "False", the form the reader's
            ' implicit conversion accepts.
            Writer.WriteLine(KeyLoggUserdata & "=" & Properties.LoggUserdata)
            Writer.WriteLine(KeyLoggfileMode & "=" & Properties.LoggfileMode)
            Writer.WriteLine(KeyDeleteOldFiles & "=" & Properties.DeleteOldFiles)
            Writer.WriteLine(KeyBuzzerAtKeyPress & "=" & Properties.BuzzerAtKeyPress)
            Writer.WriteLine(KeyBuzzerAtAlert & "=" & Properties.BuzzerAtAlert)
            Writer.WriteLine(KeyBuzzerAtError & "=" & Properties.BuzzerAtError)
            Writer.WriteLine(KeyBuzzerFrequence & "=" & Properties.BuzzerFrequence)
            Writer.WriteLine(KeyDisplayMode & "=" & Properties.DisplayMode)
            Writer.WriteLine(KeyDisplayAccuracy & "=" & Properties.DisplayAccuracy)
            Writer.WriteLine(KeyDisplayProbeNr & "=" & Properties.DisplayProbeNr)
            Writer.WriteLine(KeyDisplayInterval & "=" & Properties.DisplayInterval)
            Writer.WriteLine(KeyDisplayTrend & "=" & Properties.DisplayTrend)
            Writer.WriteLine(KeyDisplayAutoChangeProbe & "=" & Properties.DisplayAutoSwitchMode)
            Writer.WriteLine(KeyDisplayAutoOff & "=" & Properties.DisplayAutoOff)
            Writer.WriteLine(KeyDisplayTempKomp & "=" & Properties.DisplayTempCompensation)
            Writer.WriteLine(KeyDisplayKontrast & "=" & Properties.DisplayKontrast)
            Writer.WriteLine(KeyBacklightMode & "=" & Properties.BacklightMode)

            Writer.WriteLine(KeyLedRedEnable & "=" & Properties.LedRedEnable)
            Writer.WriteLine(KeyLedGreenEnable & "=" & Properties.LedGreenEnable)
            Writer.WriteLine(KeyLedHoldAlert & "=" & Properties.LedRedHoldAlert)

            Writer.WriteLine(KeyEnableFlashAlert & "=" & Properties.EnableFlashAlert)
            Writer.WriteLine(KeyEnablePowerSupplyAlert & "=" & Properties.EnablePowerSupplyAlert)
            Writer.WriteLine(KeyEnableLowBattAlert & "=" & Properties.EnableLowBattAlert)
            Writer.WriteLine(KeyKeyDisable & "=" & Properties.KeyDisable)
            Writer.WriteLine(KeyMenuDisable & "=" & Properties.KeyMenuReadOnly)

            Writer.WriteLine(KeyUartTimeout & "=" & Properties.UartTimeout)
            Writer.WriteLine(KeyUartBaudrate & "=" & Properties.UartBaudrate)
            Writer.WriteLine(KeyUartDatabits & "=" & Properties.UartDatabits)
            Writer.WriteLine(KeyUartStopbits & "=" & Properties.UartStopbits)
            Writer.WriteLine(KeyUartParity & "=" & Properties.UartParity)

            Writer.WriteLine(KeyBattTyp & "=" & Properties.BattTyp)

            Writer.WriteLine(KeyDateSeparator & "=" & Properties.DateSeparator)
            Writer.WriteLine(KeyTimeSeparator & "=" & Properties.TimeSeparator)
            Writer.WriteLine(KeyDecimalSeparator & "=" & Properties.DecimalSeparator)
            Writer.WriteLine(KeyDateFormat & "=" & Properties.DateFormat)
            Writer.WriteLine(KeyUnitHumidity & "=" & Properties.UnitHumidity)
            Writer.WriteLine(KeyUnitHumidityString & "=" & Properties.UnitHumidityString)
            Writer.WriteLine(KeyUnitTemperature & "=" & Properties.UnitTemperature)
            Writer.WriteLine(KeyUnitPressure & "=" & Properties.UnitPressure)
            Writer.WriteLine(KeyUnitEnthalpie & "=" & Properties.UnitEnthalpie)
            Writer.WriteLine(KeyUnitAbsHumi & "=" & Properties.UnitAbsHumi)
            Writer.WriteLine(KeyUnitConcentration & "=" & Properties.UnitConcentration)
            Writer.WriteLine("")
            ' All eight probes are written whatever their type, so the file always holds every
            ' field of every probe.
            For i As Integer = 0 To 7

                Writer.WriteLine(TitleProbe & Format(i, "") & "]")
                ' Type and Calc are written as their numbers, which RoVal reads back.
                Writer.WriteLine(KeyProbeType & "=" & CType(Properties.Probe(i).ProbeType, Integer))
                Writer.WriteLine(KeyDescription & "=" & Properties.Probe(i).Description)

                Writer.WriteLine(KeyAlert1Enable & "=" & Properties.Probe(i).Alert1Enable)
                Writer.WriteLine(KeyAlert1Low & "=" & Properties.Probe(i).Alert1Low)
                Writer.WriteLine(KeyAlert1High & "=" & Properties.Probe(i).Alert1High)
                Writer.WriteLine(KeyAlert1Hysterese & "=" & Properties.Probe(i).Alert1Hysterese)

                Writer.WriteLine(KeyAlert2Enable & "=" & Properties.Probe(i).Alert2Enable)
                Writer.WriteLine(KeyAlert2Low & "=" & Properties.Probe(i).Alert2Low)
                Writer.WriteLine(KeyAlert2High & "=" & Properties.Probe(i).Alert2High)
                Writer.WriteLine(KeyAlert2Hysterese & "=" & Properties.Probe(i).Alert2Hysterese)

                Writer.WriteLine(KeyAlert3Enable & "=" & Properties.Probe(i).Alert3Enable)
                Writer.WriteLine(KeyAlert3Low & "=" & Properties.Probe(i).Alert3Low)
                Writer.WriteLine(KeyAlert3High & "=" & Properties.Probe(i).Alert3High)
                Writer.WriteLine(KeyAlert3Hysterese & "=" & Properties.Probe(i).Alert3Hysterese)

                Writer.WriteLine(KeyCalc & "=" & CType(Properties.Probe(i).Calc, Integer))
                Writer.WriteLine(KeyPressSource & "=" & Properties.Probe(i).PressSource)
                Writer.WriteLine(KeyPressureConst & "=" & Properties.Probe(i).PressureConst)

                Writer.WriteLine(KeyLowVoltage & "=" & Properties.Probe(i).LowVoltage)
                Writer.WriteLine(KeyHighVoltage & "=" & Properties.Probe(i).HighVoltage)
                Writer.WriteLine(KeyLowRange & "=" & Properties.Probe(i).LowRange)
                Writer.WriteLine(KeyHighRange & "=" & Properties.Probe(i).HighRange)
                Writer.WriteLine(KeyUnit & "=" & Properties.Probe(i).Unit)
                Writer.WriteLine(KeyPressureUnit & "=" & CType(Properties.Probe(i).PressureUnit, Integer))
                ' The blank line ends the probe section for the reader.
                Writer.WriteLine("")
            Next

            ' Both relay records, closed by blank lines that end each section on reading.
            For i As Integer = 0 To 1

                Writer.WriteLine(TitleRelais & Format(i, "") & "]")
                Writer.WriteLine(KeyOnProbe1 & "=" & Properties.Relais(i).OnProbe1)
                Writer.WriteLine(KeyOnProbe2 & "=" & Properties.Relais(i).OnProbe2)
                Writer.WriteLine(KeyOnProbe3 & "=" & Properties.Relais(i).OnProbe3)
                Writer.WriteLine(KeyOnDigitalInput & "=" & Properties.Relais(i).OnDigitalInput)
                Writer.WriteLine(KeyOnHardware & "=" & Properties.Relais(i).OnHardware)

                Writer.WriteLine(KeyOffConfig & "=" & Properties.Relais(i).OffConfig)

                Writer.WriteLine(KeyWeekdays & "=" & Properties.Relais(i).Weekdays)
                ' Written as 5-second steps since 1980-01-01, the same unit ReadPropertiesFromFile
                ' converts back.
                Writer.WriteLine(KeyStarttime & "=" & DateDiff(DateInterval.Second, New Date(1980, 1, 1), Properties.Relais(i).Starttime) \ 5)
                Writer.WriteLine(KeyStoptime & "=" & DateDiff(DateInterval.Second, New Date(1980, 1, 1), Properties.Relais(i).Stoptime) \ 5)
                Writer.WriteLine(KeyOnDelay & "=" & Properties.Relais(i).OnDelay)
                Writer.WriteLine(KeyOffDelay & "=" & Properties.Relais(i).OffDelay)

                Writer.WriteLine("")
            Next

            ' Return True only after Close has flushed the file.
            Writer.Close()
            Return True

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return False
        End Try

    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    'Aufzeichnungs Befehle

    Public Function GetCFInfo(ByRef Data As tsFlashStatus) As eCode
        ' Asks for the memory-card status and decodes it into Data, creating Data when the caller
        ' passed Nothing.
        Try
            If Data Is Nothing Then Data = New tsFlashStatus
            Dim Answer As BinaryProtocol.tsProtocol
            Dim Result As BinaryProtocol.eCODE

            ' 4000 ms, longer than other reads, since the device answers this one only after
            ' querying the card.
            Result = Read(eCommand.GetCFInfo, 0, Answer, 4000)
            If Result = BinaryProtocol.eCODE.SUCCESS Then
                ' Byte 0 is the card status, cast to eCode.
                Data.Status = Answer.Data(0)
                ' Two four-byte values at 1 and 5, then a 10-byte serial from 9.
                Data.Size = ByteToLong(Answer.Data, 1)
                Data.FreeSpace = ByteToLong(Answer.Data, 5)
                Data.Serialnumber = ByteToString(Answer.Data, 9, 10)
            End If

            Return Result

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return eCode.UNKNOWN_ERROR
        End Try
    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------

    Public Function WriteLanguage(ByVal FileName As String) As eCode
        ' Loads a "index=text" language file into a 2816-byte buffer of CR-terminated strings and
        ' sends it as 16 blocks of 176 bytes.
        Dim ByteCounter As Integer
        Dim BlockCounter As Integer
        Dim Blocklength As Integer
        Dim Reader As StreamReader

        Dim Values() As String
        Dim LanguageArray() As String
        ' 151 slots; the file can enlarge it, and every slot from 0 up to the highest index is
        ' later written out, empty ones as a single CR.
        ReDim LanguageArray(150)

        ' Only the first 2816 bytes (16 × 176) are ever sent; index 2816 of the buffer never
        ' leaves it.
        Dim LanguageBuffer(2816) As Byte
        Dim LanguageBlockBuffer(176) As Byte

        Dim Data As BinaryProtocol.tsProtocol
        Dim Result As Integer

        Try
            'Lese alle Sprach Strings ein und setzt sie an den Index in dem ein grösserer Index vorkommt
            Reader = New StreamReader(FileName, System.Text.Encoding.Default)

            Do
                ' Split on "=": a line without one yields a single part and is skipped below.
                Values = Reader.ReadLine.Split(CType("=", Char))
                If Values.Length > 1 Then
                    ' Val reads the leading number, so a line whose index is not numeric lands in
                    ' slot 0.
                    ByteCounter = Val(Values(0))
                    ' Grows the array so a large index fits; slots in between stay empty and
                    ' become a single CR.
                    If ByteCounter >= LanguageArray.Length Then ReDim Preserve LanguageArray(ByteCounter)

                    ' A text containing one "=" is rejoined; anything after a second "=" is
                    ' dropped. "5=Menu" becomes "Menu" plus CR, five bytes.
                    If Values.Length >= 3 Then
                        LanguageArray(ByteCounter) = Values(1) & "=" & Values(2) & Chr(13)
                    Else
                        LanguageArray(ByteCounter) = Values(1) & Chr(13)
                    End If
                End If
            Loop Until Reader.Peek() = -1

            Reader.Close()

            'Schreibt alle Strings in den LanguageBuffer
            ByteCounter = 0
            ' Strings are concatenated in index order, each ending with CR, so the device can find
            ' entry n by counting terminators.
            For i As Integer = 0 To LanguageArray.Length - 1

                ' An empty slot still takes one byte, keeping later entries at their positions in
                ' the count.
                If LanguageArray(i) = "" Then
                    LanguageArray(i) = Chr(13)
                End If
                ' ByteCounter advances by each string's length, so the buffer holds the strings
                ' back to back with no padding.
                StringToArray(LanguageArray(i), LanguageBuffer, ByteCounter, LanguageArray(i).Length)

                ByteCounter += LanguageArray(i).Length
            Next

            ' 16 × 176 = 2816 bytes, block number as sub-index.
            For BlockCounter = 0 To 15
                Blocklength = 176
                Array.Copy(LanguageBuffer, BlockCounter * 176, LanguageBlockBuffer, 0, Blocklength)

                ' 400 ms per block; a failure stops the sequence with earlier blocks already sent.
                Result = Write(eCommand.WriteLanguage, BlockCounter, LanguageBlockBuffer, Data, 400)

                If Result = 0 Then
                    ' Non-zero answer code means the device refused the block: DATA_ERROR.
                    If Data.Code = 0 Then
                        Thread.Sleep(100)
                    Else
                        Result = BinaryProtocol.eCODE.DATA_ERROR
                        Exit For
                    End If
                Else
                    Exit For
                End If
            Next


            Return Result

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            ' Any exception, including a missing file, returns UNKNOWN_ERROR.
            WriteLanguage = eCode.UNKNOWN_ERROR
        End Try
    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    Public Function ReadLoggConfig(ByRef Config() As tsLoggConfig, ByRef SysStatus As tsStatus) As eCode
        ' Reads eight 80-byte logging records (bytes 0 to 639) and the status tail (640 to 885) in
        ' one answer. It decodes the records into Config and the tail into StatusInfo.
        Dim Answer As BinaryProtocol.tsProtocol
        Dim Data(0 To 245) As Byte
        Dim Debug As Integer
        Dim Result As eCode


        ' Config is by reference: the caller always gets back an array of exactly eight slots,
        ' replaced if it had another length.
        If Config Is Nothing Then ReDim Config(7)
        If Config.Length <> 8 Then ReDim Config(7)

        Try
            ' A failed read leaves Config's entries and StatusInfo as they were.
            Result = Read(eCommand.ReadLoggConfig, 0, Answer, 800)
            If Result = eCode.SUCCESS Then


                ' Entries already present are reused and overwritten field by field.
                For i As Integer = 0 To 7
                    If Config(i) Is Nothing Then Config(i) = New tsLoggConfig

                    ' Start of record i: i × 80, so channel 3 starts at 240.
                    Debug = (i * 80)

                    ' Start and stop are clamped to 1980-01-01 through 2079-12-31, so out-of-range
                    ' device values cannot produce dates outside that window.
                    Config(i).StartTime = ByteToTime(Answer.Data, Debug, 4)
                    If Config(i).StartTime < New Date(1980, 1, 1) Then Config(i).StartTime = New Date(1980, 1, 1)
                    If Config(i).StartTime > New Date(2079, 12, 31) Then Config(i).StartTime = New Date(2079, 12, 31)

                    Config(i).StopTime = ByteToTime(Answer.Data, Debug + 4, 4)
                    If Config(i).StopTime < New Date(1980, 1, 1) Then Config(i).StopTime = New Date(1980, 1, 1)
                    If Config(i).StopTime > New Date(2079, 12, 31) Then Config(i).StopTime = New Date(2079, 12, 31)

                    ' Two-byte duration read as a time after 1980-01-01, matching how
                    ' GetNextFileTime and WriteLoggConfig treat Interval.
                    Config(i).Interval = ByteToTime(Answer.Data, Debug + 8, 2)
                    ' A zero-length interval is replaced by five seconds.
                    If Config(i).Interval = New Date(1980, 1, 1) Then Config(i).Interval = New Date(1980, 1, 1, 0, 0, 5)


                    ' Bits 0, 1 and 2 of byte 10; And leaves 0 or the bit value, and any non-zero
                    ' result converts to True.
                    Config(i).SaveHumi = Answer.Data(Debug + 10) And &H1
                    Config(i).SaveTemp = Answer.Data(Debug + 10) And &H2
                    Config(i).SaveCalc = Answer.Data(Debug + 10) And &H4
                    ' Byte 11 is the file-split mode; bytes 12 to 15 hold the device's next split
                    ' time.
                    Config(i).NewFileIntervall = Answer.Data(Debug + 11)
                    ' Stored as read; WriteLoggConfig recomputes it instead of sending this value
                    ' back.
                    Config(i).NextNewFile = ByteToTime(Answer.Data, Debug + 12, 4)

                    'reserv
                    ReDim Config(i).Reserve(3)
                    Array.Copy(Answer.Data, Debug + 16, Config(i).Reserve, 0, 4)


                    ' Channel text fills 20 to 51; trailing padding is trimmed.
                    Config(i).UserText = ByteToString(Answer.Data, Debug + 20, 32)
                    Config(i).UserText = Config(i).UserText.TrimEnd


                    ' Name 52 to 66, identifier from 67, configuration date 76 to 79.
                    Config(i).HW4UserName = ByteToString(Answer.Data, Debug + 52, 15)
                    Config(i).HW4ID = GetHW4ID(Answer.Data, Debug + 67)
                    Config(i).ConfigDate = ByteToTime(Answer.Data, Debug + 76, 4)

                Next
                ' The status tail follows the eight records directly; GetStatusValues refreshes
                ' StatusInfo from it.
                Array.Copy(Answer.Data, 640, Data, 0, 246)
                GetStatusValues(Data)
            End If

            Return Result

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            ReadLoggConfig = eCode.UNKNOWN_ERROR
        End Try
    End Function


    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    Public Function ReadLoggConfigFromFile(ByVal FileName As String, ByRef LogSettings() As tsLoggConfig) As Boolean
        ' Loads a file written by WriteLogConfigToFile into a fresh eight-entry array; keys
        ' missing from a section keep tsLoggConfig's default values.
        Dim Reader As StreamReader
        Dim Values() As String
        Dim i As Integer

        Try
            ' Replaces the caller's array outright, so no earlier settings survive the load.
            ReDim LogSettings(7)
            Reader = New StreamReader(FileName, System.Text.Encoding.Default)
            Do
                Dim S As String = Reader.ReadLine

                ' Each line read by the outer loop is tested against all eight "[ProbeN]" headers.
                ' A section that ends on the next header is picked up by the following index in
                ' the same pass.
                For i = 0 To 7
                    ' Creates missing entries first, so all eight exist even for channels absent
                    ' from the file.
                    If LogSettings(i) Is Nothing Then LogSettings(i) = New tsLoggConfig
                    If S.CompareTo(TitleProbe & Format(i, "") & "]") = 0 Then
                        Do
                            S = Reader.ReadLine
                            Values = S.Split(CType("=", Char))
                            ' Dates are stored as OLE Automation numbers, parsed with the current
                            ' culture, the same one WriteLogConfigToFile uses to format them.
                            If Values(0).CompareTo(KeyStart) = 0 Then LogSettings(i).StartTime = Date.FromOADate(CType(Values(1), Double))
                            If Values(0).CompareTo(KeyStop) = 0 Then LogSettings(i).StopTime = Date.FromOADate(CType(Values(1), Double))
                            If Values(0).CompareTo(KeyInterval) = 0 Then LogSettings(i).Interval = Date.FromOADate(CType(Values(1), Double))
                            ' "True" and "False" convert directly; other text throws and the load
                            ' returns False.
                            If Values(0).CompareTo(KeySaveHumi) = 0 Then LogSettings(i).SaveHumi = CType(Values(1), Boolean)
                            If Values(0).CompareTo(KeySaveTemp) = 0 Then LogSettings(i).SaveTemp = CType(Values(1), Boolean)
                            If Values(0).CompareTo(KeySaveCalc) = 0 Then LogSettings(i).SaveCalc = CType(Values(1), Boolean)
                            If Values(0).CompareTo(KeyNewFile) = 0 Then LogSettings(i).NewFileIntervall = CType(RoVal(Values(1)), eNewFileIntervall)
                            ' A description containing "=" is rejoined without it:
                            ' "Description=a=b" loads as "ab". Text after a third "=" is lost.
                            If Values(0).CompareTo(KeyLogDescription) = 0 Then
                                LogSettings(i).UserText = Values(1)
                                If Values.Length > 2 Then LogSettings(i).UserText += Values(2)
                            End If

                        Loop Until S.CompareTo(TitleProbe & Format(i + 1, "") & "]") = 0 Or Reader.Peek() = -1 Or S.Trim = ""
                    End If
                    ' Runs for every index on every outer line, so each entry ends with four zero
                    ' reserve bytes, the length WriteLoggConfig copies.
                    ReDim LogSettings(i).Reserve(3)
                Next
            Loop Until Reader.Peek() = -1
            Reader.Close()
            ' An empty file makes the first ReadLine return Nothing, and the call returns False
            ' from the Catch.
            Return True

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            If Reader IsNot Nothing Then Reader.Close()
            Return False
        End Try

    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    Public Function WriteLoggConfig(ByRef Config() As tsLoggConfig) As eCode
        ' Packs eight 80-byte records into a 641-byte zeroed buffer and sends bytes 0 to 639 in
        ' three blocks. Config must hold eight entries, each with at least four Reserve bytes.
        Dim Data(0 To 640) As Byte
        Dim Block(0 To 239) As Byte
        Dim Count As Integer
        Dim Result As eCode
        Dim NextNewFile As Date

        Dim Answer As BinaryProtocol.tsProtocol
        Try
            For n As Integer = 0 To 7
                ' Record start: n × 80, the same offsets ReadLoggConfig decodes.
                Count = n * 80
                DateToArray(Config(n).StartTime, Data, Count + 0)
                DateToArray(Config(n).StopTime, Data, Count + 4)
                IntervalToArray(Config(n).Interval, Data, Count + 8)
                ' The buffer starts at zero, so only set flags are added: SaveHumi and SaveCalc
                ' give 1 Or 4 = 5.
                If Config(n).SaveHumi Then Data(Count + 10) = 1
                If Config(n).SaveTemp Then Data(Count + 10) = Data(Count + 10) Or 2
                If Config(n).SaveCalc Then Data(Count + 10) = Data(Count + 10) Or 4
                ' Enum stored as its byte value at offset 11.
                Data(Count + 11) = Config(n).NewFileIntervall

                ' The next file-split time is computed fresh from start time, interval and mode
                ' rather than taken from NextNewFile.
                NextNewFile = GetNextFileTime(Config(n).StartTime, Config(n).Interval, Config(n).NewFileIntervall)
                DateToArray(NextNewFile, Data, Count + 12)

                'reserv
                Array.Copy(Config(n).Reserve, 0, Data, Count + 16, 4)

                ' User text gets 32 bytes at 20; the HW4 fields and configuration date follow as
                ' in ReadLoggConfig.
                StringToArray(Config(n).UserText, Data, Count + 20, 32)                                                 '32 String Name

                StringToArray(Config(n).HW4UserName, Data, Count + 52, 15)
                PutHW4ID(Config(n).HW4ID, Data, Count + 67)
                DateToArray(Config(n).ConfigDate, Data, Count + 76) 'ConfigDate

            Next

            Dim BlockCounter As Integer
            Dim Length As Integer

            ' Blocks of 240, 240 and 160 bytes cover the 640 record bytes, with the block number
            ' as sub-index.
            For BlockCounter = 0 To 2
                If BlockCounter = 2 Then Length = 160 Else Length = 240
                Array.Copy(Data, BlockCounter * 240, Block, 0, Length)

                ' A non-success code stops the sequence, leaving earlier blocks on the device.
                Result = CType(Write(CType(eCommand.WriteLoggConfig, Byte), CType(BlockCounter, Byte), Block, Answer, 1000), eCode)

                If Result = eCode.SUCCESS Then
                    ' After an acknowledged block the 100 ms pause runs before the next one; a
                    ' refusal becomes DATA_ERROR.
                    If Answer.Code = 0 Then
                        Thread.Sleep(100)
                    Else
                        Result = eCode.DATA_ERROR
                        Exit For
                    End If
                Else
                    Exit For
                End If
            Next

            Return Result

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            WriteLoggConfig = eCode.UNKNOWN_ERROR
        End Try

    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    Public Function WriteLogConfigToFile(ByVal FileName As String, ByRef Config() As tsLoggConfig) As Boolean
        ' Writes the eight channels in the format ReadLoggConfigFromFile reads. NextNewFile, the
        ' HW4 fields and ConfigDate are not saved, so they come back as defaults.
        Dim Writer As StreamWriter
        Try
            Writer = New StreamWriter(FileName, False, System.Text.Encoding.Default)

            ' One "[ProbeN]" section per channel, each closed by a blank line that ends the
            ' section on reading.
            For i As Integer = 0 To 7

                Writer.WriteLine(TitleProbe & Format(i, "") & "]")
                ' Dates as OLE Automation numbers, formatted with the current culture.
                Writer.WriteLine(KeyStart & "=" & Config(i).StartTime.ToOADate)
                Writer.WriteLine(KeyStop & "=" & Config(i).StopTime.ToOADate)
                Writer.WriteLine(KeyInterval & "=" & Config(i).Interval.ToOADate)
                Writer.WriteLine(KeySaveHumi & "=" & Config(i).SaveHumi)
                Writer.WriteLine(KeySaveTemp & "=" & Config(i).SaveTemp)
                Writer.WriteLine(KeySaveCalc & "=" & Config(i).SaveCalc)
                ' The mode goes through string concatenation, and ReadLoggConfigFromFile reads it
                ' back through RoVal.
                Writer.WriteLine(KeyNewFile & "=" & Config(i).NewFileIntervall)
                Writer.WriteLine(KeyLogDescription & "=" & Config(i).UserText)
                Writer.WriteLine("")

            Next

            Writer.Close()
            Return True

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    Private Function GetData(ByVal Spalte As Byte, ByVal Zeile As Byte, ByRef BmpData(,) As Byte) As Byte
        ' Builds one display byte from eight vertically adjacent pixels of the bitmap: Spalte is
        ' the pixel column 0 to 127, Zeile the 8-row band 0 to 10.
        Dim DotMask As Byte
        Try
            ' Bitmap rows keep the leftmost pixel in the top bit, so pixel column 10 uses bit 7 −
            ' 2 = 5, mask 32, in byte column 1.
            DotMask = CType(7 - (Spalte Mod 8), Byte)
            DotMask = CType(2 ^ DotMask, Byte)
            ' Byte column, 0 to 15, and starting row offset Zeile × 8 (at most 80, which still
            ' fits a Byte).
            Spalte = CType(Spalte \ 8, Byte)
            Zeile = CType(Zeile * 8, Byte)
            ' Bitmap rows are stored bottom-up, so band 0 reads rows 87 down to 80. The topmost
            ' image row of the band becomes bit 0 and the lowest becomes bit 7.
            GetData = CType(BmpData(87 - Zeile, Spalte) \ DotMask And &H1, Byte)
            GetData += CType(2 * (BmpData(86 - Zeile, Spalte) \ DotMask And &H1), Byte)
            GetData += CType(4 * (BmpData(85 - Zeile, Spalte) \ DotMask And &H1), Byte)
            GetData += CType(8 * (BmpData(84 - Zeile, Spalte) \ DotMask And &H1), Byte)

            GetData += CType(16 * (BmpData(83 - Zeile, Spalte) \ DotMask And &H1), Byte)
            GetData += CType(32 * (BmpData(82 - Zeile, Spalte) \ DotMask And &H1), Byte)
            GetData += CType(64 * (BmpData(81 - Zeile, Spalte) \ DotMask And &H1), Byte)
            GetData += CType(128 * (BmpData(80 - Zeile, Spalte) \ DotMask And &H1), Byte)
            ' Inverts all eight bits, so a set bitmap bit becomes a cleared display bit and the
            ' reverse.
            GetData = CType(GetData Xor 255, Byte)
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

    '-----------------------------------------------------------------------------
    Public Function WriteBitmap(ByVal Filename As IO.Stream) As eCode
        ' Checks that the stream holds a 128 × 88 monochrome BMP and converts it into 11 bands of
        ' 128 display bytes. It writes them to a temporary file and sends that through WriteLogo.
        Dim RdHandle As BinaryReader
        Dim BmpData(1469) As Byte

        Dim BmpData2(87, 15) As Byte
        Dim ByteData(10, 127) As Byte
        Dim BmpStartAdress As Integer
        Dim DataCounter As Integer
        Dim Line As Byte
        Dim Column As Byte

        ' Preset result for every rejected header; each rejection also shows a message box.
        WriteBitmap = eCode.DATA_ERROR
        Try
            ' Closing this reader closes the caller's stream too, so the stream cannot be reused
            ' after the call.
            RdHandle = New BinaryReader(Filename, System.Text.Encoding.Default)
            ' 1470 bytes: a pixel-data offset up to 62 plus 88 rows × 16 bytes = 1408 fits, since
            ' 62 + 1408 = 1470.
            RdHandle.Read(BmpData, 0, 1470)
            RdHandle.Close()

            ' "BM" signature in the first two bytes.
            If BmpData(0) <> Asc("B") Then
                MsgBox("File Format ungültig")
                Exit Function
            End If
            If BmpData(1) <> Asc("M") Then
                MsgBox("File Format ungültig")
                Exit Function
            End If

            ' Only the low byte of the four-byte pixel-data offset is used, so the offset must be
            ' below 256, and in practice at most 62 to fit the buffer.
            BmpStartAdress = CType(BmpData(10), Integer)
            ' Width at 18 to 21 and height at 22 to 25 are four-byte little-endian values that
            ' must be exactly 128 and 88.
            If BmpData(18) <> 128 Or BmpData(19) <> 0 Or BmpData(20) <> 0 Or BmpData(21) <> 0 Then
                MsgBox("Horizontale Auflösung ungültig, muss 128 Pixel sein")
                Exit Function
            End If
            If BmpData(22) <> 88 Or BmpData(23) <> 0 Or BmpData(24) <> 0 Or BmpData(25) <> 0 Then
                MsgBox("Vertikale Auflösung ungültig, muss 88 Pixel sein")
                Exit Function
            End If

            ' Bits per pixel at 28 and 29 must be 1.
            If BmpData(28) <> 1 Or BmpData(29) <> 0 Then
                MsgBox("Anzahl Farben ungültig, muss Monochrom sein")
                Exit Function
            End If
            'BmpDaten Kopieren
            DataCounter = BmpStartAdress
            ' 128 pixels at 1 bit are 16 bytes per row, already a multiple of four, so rows follow
            ' each other without padding.
            For Line = 0 To 87
                For Column = 0 To 15
                    BmpData2(Line, Column) = BmpData(DataCounter)
                    DataCounter += 1
                Next
            Next

            ' 11 bands × 8 rows = 88 rows, each band giving 128 column bytes, 1408 in all.
            For Line = 0 To 10
                For Column = 0 To 127
                    ByteData(Line, Column) = GetData(Column, Line, BmpData2)
                    DataCounter += 1
                Next
            Next

            Dim File As String
            Dim Writer As BinaryWriter

            ' The temporary file goes to the current directory and is deleted after WriteLogo
            ' returns.
            File = "NewLogoForLCD.cmp"
            Dim FileH As New IO.FileStream(File, IO.FileMode.Create)
            Writer = New BinaryWriter(FileH, System.Text.Encoding.Default)
            For Line = 0 To 10
                For Column = 0 To 127
                    Writer.Write(ByteData(Line, Column))
                Next
            Next

            Writer.Close()

            ' The result of the logo transfer becomes the result of this call.
            WriteBitmap = WriteLogo(File)

            ' Reached only when no exception occurred before it.
            IO.File.Delete(File)

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            WriteBitmap = eCode.UNKNOWN_ERROR
        End Try

    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    Public Function WriteLogo(ByVal FileName As String) As eCode
        ' Sends a 1408-byte logo file to the device in six blocks.
        Dim Answer As BinaryProtocol.tsProtocol
        Dim Data(0 To 1407) As Byte
        Dim Block(0 To 245) As Byte
        Dim Length As Integer
        Dim Result As BinaryProtocol.eCODE


        Try
            Dim Fhand As New FileStream(FileName, FileMode.Open, FileAccess.Read)         'Öffnen der Datei
            Dim Reader As New BinaryReader(Fhand)                                         'Einlesen der Daten in das Feld "Recivefile"
            ' Reads up to 1408 bytes; a shorter file leaves the rest of Data at 0.
            Reader.Read(Data, 0, 1408)                                                    'Datei einlesen
            Reader.Close()                                                                'Datei schließen

            ' Five blocks of 246 and a last block of 178: 5 × 246 + 178 = 1408.
            For i As Integer = 0 To 5
                Length = 246
                If i = 5 Then Length = 178
                Array.Copy(Data, i * 246, Block, 0, Length)

                ' Block number as sub-index.
                Result = Write(eCommand.WriteLogo, i, Block, Answer, 1000)
                ' A short pause after every block, followed by the longer 100 ms one only when the
                ' device acknowledged it.
                Thread.Sleep(25)

                If Result = BinaryProtocol.eCODE.SUCCESS Then
                    If Answer.Code = 0 Then
                        Thread.Sleep(100)
                    Else
                        Result = BinaryProtocol.eCODE.DATA_ERROR
                        Exit For
                    End If
                Else
                    Exit For
                End If
            Next


        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            Result = CType(eCode.UNKNOWN_ERROR, BinaryProtocol.eCODE)
        Finally
            ' The Finally assigns the result on every path, including the exception path that sets
            ' UNKNOWN_ERROR.
            WriteLogo = Result
        End Try
    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------

    Public Function WriteTime() As eCode
        ' Sets the device clock: sends a 28-byte block with a fixed instrument name at 0 to 14, a
        ' fixed identifier from 15 and the current PC time at 24 to 27.
        Dim Data(0 To 27) As Byte
        Dim Answer As BinaryProtocol.tsProtocol
        Dim Result As BinaryProtocol.eCODE                                                          'result

        Try

            ' The name field is 15 bytes wide.
            StringToArray("Brasatra AG", Data, 0, 15)                                               'Write Instrument Name to Byte 0..14
            PutHW4ID("00 00000000 00000", Data, 15)
            ' Now is read at packing time, so the device clock is set to the moment just before
            ' the message goes out.
            DateToArray(Now, Data, 24)                                                              'Write Date to Byte 24..27

            ' Literal 15 equals eCommand.UpdateTime; a non-zero answer code is turned into
            ' DATA_ERROR below.
            Result = Write(15, 0, Data, Answer, 1000)                                               'Time Write = 15

            If Result = BinaryProtocol.eCODE.SUCCESS Then
                If Answer.Code > 0 Then Result = BinaryProtocol.eCODE.DATA_ERROR
            End If

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        Finally
            WriteTime = Result
        End Try

    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------

    Private Function GetNextFileTime(ByVal Start As Date, ByVal Intervall As Date, ByVal Mode As eNewFileIntervall) As Date
        ' Days from each weekday to the next Monday, indexed by DayOfWeek: Sunday (0) needs 1,
        ' Monday (1) a full 7, Wednesday (3) 5, Saturday (6) 2.
        Dim Debug(0 To 6) As Integer
        Dim TimeSpan As System.TimeSpan

        Debug(0) = 1
        Debug(1) = 7
        Debug(2) = 6
        Debug(3) = 5
        Debug(4) = 4
        Debug(5) = 3
        Debug(6) = 2

        Try
            ' A start time in the past is replaced by the current time, so the result never lies
            ' before Now.
            If Start < Now Then Start = Now
            If Mode = eNewFileIntervall.HOUR Then
                ' Rounds up to the next full hour but keeps the seconds: 10:25:40 gives 11:00:40.
                GetNextFileTime = Start.AddMinutes(60 - Start.Minute)
            ElseIf Mode = eNewFileIntervall.DAY Then
                ' Midnight of the following day.
                GetNextFileTime = Start.Date.AddDays(1)
            ElseIf Mode = eNewFileIntervall.WEEK Then
                ' Midnight of the next Monday; a Monday start moves a whole week ahead.
                GetNextFileTime = Start.Date.AddDays(Debug(Start.DayOfWeek))
            ElseIf Mode = eNewFileIntervall.MONTH Then
                ' First day of next month: 10 Feb 2021 adds 28 − 10 + 1 = 19 days and gives 1 Mar
                ' 2021.
                GetNextFileTime = Start.Date.AddDays(Date.DaysInMonth(Start.Year, Start.Month) - Start.Day + 1)
            ElseIf Mode = eNewFileIntervall.MAX Then
                ' The logging interval as a span measured from 1980-01-01.
                TimeSpan = Intervall.Subtract(New Date(1980, 1, 1))

                GetNextFileTime = Start
                ' Start plus 200000 intervals; with a 5-second interval that is 1000000 s, about
                ' 11.6 days later.
                For i As Integer = 1 To 200000
                    GetNextFileTime = GetNextFileTime.Add(TimeSpan)
                Next
            End If

        Catch ex As Exception
            ' An overflow, such as a span carrying past the last representable date, is logged and
            ' the function returns the default Date.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try

    End Function

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------

    Private Sub GetStatusValues(ByVal Data() As Byte)
        ' Decodes the 246-byte status tail that ReadProperties and ReadLoggConfig pass in:
        ' instrument identity, clock, battery, detection flags, option data, eight channel logging
        ' states and seven 20-byte probe records.
        Dim Probe As Integer
        Dim ReadPosition As Integer

        ' Eight 4-byte channel entries at 74 to 105: logging state, file mode and a 16-bit file
        ' number.
        Const PTR_LoggStatus As Integer = 74

        ' Seven 20-byte probe records at 106 to 245; 106 + 7 × 20 = 246, the end of the tail.
        Const PTR_ProbeStartPos As Integer = 106

        Try
            ' Created on first use and updated in place afterwards.
            If m_StatusInfo Is Nothing Then m_StatusInfo = New tsStatus
            ' Serial 0 to 9, system id 10, code 11, name 12 to 26, firmware text 27 to 32.
            m_StatusInfo.SerialNumber = ByteToString(Data, 0, 10)
            m_StatusInfo.SystemId = Chr(Data(10))

            m_StatusInfo.ID_Code = Data(11)
            m_StatusInfo.InstrumentName = ByteToString(Data, 12, 15)
            ' Six-character firmware text; ReadProperties compares it against "V1.2a".
            m_StatusInfo.FirmwareRelease = ByteToString(Data, 27, 6)

            m_StatusInfo.CurrentTime = ByteToTime(Data, 33, 4)

            ' Four-byte card size at 37 to 40; byte 41 is not decoded.
            m_StatusInfo.CF_Size = ByteToLong(Data, 37)

            ' 16-bit word at 42 and 43; the top bit is a flag rather than part of the voltage.
            m_StatusInfo.BatteryVoltage = ByteToWord(Data, 42)
            ' Top bit set means an accumulator: the flag is stripped so only the remaining 15 bits
            ' count as voltage.
            If m_StatusInfo.BatteryVoltage >= &H8000 Then
                m_StatusInfo.BatterieType = eBattType.ACCU
                m_StatusInfo.BatteryVoltage -= &H8000
            Else
                m_StatusInfo.BatterieType = eBattType.BATTERY
            End If

            ' Linear percentage between 6500 and 9000, clamped to 0 to 100: a voltage of 7750
            ' gives 100 × 1250 / 2500 = 50.
            m_StatusInfo.BatteryCapacity = 100 * (m_StatusInfo.BatteryVoltage - 6500) / 2500
            If m_StatusInfo.BatteryCapacity > 100 Then m_StatusInfo.BatteryCapacity = 100
            If m_StatusInfo.BatteryCapacity < 0 Then m_StatusInfo.BatteryCapacity = 0
            'Status bit 0 = DSP Deteceted,  0 = none, 1 = display connected, 
            'bit 1 = Trennband, bit 2 = CF detected,  does not work
            If (Data(44) And &H1) = &H1 Then m_StatusInfo.DisplayDetected = True Else m_StatusInfo.DisplayDetected = False
            ' Bit 1 is taken as power supply present, bit 2 as card present and bit 4 as
            ' accumulator charging; bit 3 is not decoded.
            If (Data(44) And &H2) = &H2 Then m_StatusInfo.PowerSupplyDetected = True Else m_StatusInfo.PowerSupplyDetected = False
            If (Data(44) And &H4) = &H4 Then m_StatusInfo.CF_Status = True Else m_StatusInfo.CF_Status = False
            If (Data(44) And &H10) = &H10 Then m_StatusInfo.AccuCharge = True Else m_StatusInfo.AccuCharge = False

            ' Option type byte at 45, lock flag in bit 0 of byte 46.
            m_StatusInfo.OptionType = CType(Data(45), eOptionType)
            If (Data(46) And &H1) = &H1 Then m_StatusInfo.DeviceLock = True Else m_StatusInfo.DeviceLock = False


            ' Bus address at 59, card serial 64 to 73, option serial 47 to 56.
            m_StatusInfo.Address = Data(59)
            m_StatusInfo.CF_Serial = ByteToString(Data, 64, 10)
            m_StatusInfo.OptionSerialNumber = ByteToString(Data, 47, 10)
            ' Bytes 57 and 58 are characters: '1' and '3' give "V1.3".
            m_StatusInfo.OptionFWRelease = "V" & Chr(Data(57)) & "." & Chr(Data(58))

            ' Channel file names: last four serial characters, channel number 1 to 8, three-digit
            ' file number and extension. A serial ending in "4567", index 2 and file 7 give
            ' "45673007.XLS".
            For Probe = 0 To 7
                ReadPosition = PTR_LoggStatus + (Probe * 4)
                m_StatusInfo.Probe(Probe).LoggStatus = CType(Data(ReadPosition), eLoggStatus)
                m_StatusInfo.Probe(Probe).FileMode = CType(Data(ReadPosition + 1), eFileMode)

                ' File number occupies bytes 2 and 3 of the 4-byte entry.
                m_StatusInfo.Probe(Probe).FileNumber = ByteToWord(Data, ReadPosition + 2)
                If m_StatusInfo.Probe(Probe).FileMode = eFileMode.TEXT Then
                    m_StatusInfo.Probe(Probe).FileName = Right(m_StatusInfo.SerialNumber, 4) & Format((Probe + 1), "0") & Format(m_StatusInfo.Probe(Probe).FileNumber, "000") & ".XLS"
                End If
                If m_StatusInfo.Probe(Probe).FileMode = eFileMode.BINARY Then
                    m_StatusInfo.Probe(Probe).FileName = Right(m_StatusInfo.SerialNumber, 4) & Format((Probe + 1), "0") & Format(m_StatusInfo.Probe(Probe).FileNumber, "000") & ".LOG"
                End If

            Next

            ' Only indices 0 to 6 have probe records; the type byte is at offset 18 of each.
            For Probe = 0 To 6

                ReadPosition = PTR_ProbeStartPos + (Probe * 20)
                m_StatusInfo.Probe(Probe).ProbeType = CType(Data(ReadPosition + 18), eProbeType)
                If m_StatusInfo.Probe(Probe).ProbeType = eProbeType.DIGITAL Then
                    m_StatusInfo.Probe(Probe).SerialNumber = ByteToLong(Data, ReadPosition)
                    ' Version bytes are stored minor first: byte 5 is the major part, byte 4 the
                    ' minor.
                    m_StatusInfo.Probe(Probe).Version = "V" & Format(Data(ReadPosition + 5), "") & "." & Format(Data(ReadPosition + 4), "")
                    m_StatusInfo.Probe(Probe).LastAdjustId = ByteToLong(Data, ReadPosition + 6)
                    m_StatusInfo.Probe(Probe).LastScaleId = ByteToLong(Data, ReadPosition + 10)
                    ' Day counts from 1899-12-30: a value of 2 gives 1900-01-01.
                    m_StatusInfo.Probe(Probe).LastAdjustDate = DateAdd(DateInterval.Day, ByteToWord(Data, ReadPosition + 14) - 2, #1/1/1900#)
                    m_StatusInfo.Probe(Probe).LastScaleDate = DateAdd(DateInterval.Day, ByteToWord(Data, ReadPosition + 16) - 2, #1/1/1900#)
                ElseIf m_StatusInfo.Probe(Probe).ProbeType = eProbeType.HYGROCLIP2 Then
                    ' This probe type sends its serial as text, converted to a number with Val,
                    ' and a six-character version.
                    m_StatusInfo.Probe(Probe).SerialNumber = Val(ByteToString(Data, ReadPosition, 10))
                    m_StatusInfo.Probe(Probe).Version = ByteToString(Data, ReadPosition + 10, 6)
                End If
            Next

            ' Without an option module, channels 3 to 6 are forced to not connected whatever their
            ' records said.
            If m_StatusInfo.OptionType = eOptionType.None_ Then
                m_StatusInfo.Probe(3).ProbeType = eProbeType.NO_PROBE_CONNECTED
                m_StatusInfo.Probe(4).ProbeType = eProbeType.NO_PROBE_CONNECTED
                m_StatusInfo.Probe(5).ProbeType = eProbeType.NO_PROBE_CONNECTED
                m_StatusInfo.Probe(6).ProbeType = eProbeType.NO_PROBE_CONNECTED
            End If

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try


    End Sub

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------

    Private Sub ConvertToMetric(ByRef DeviceData As tsProperties)
        ' Converts the display-unit alarm values of probes 0 to 6 to the metric values the device
        ' stores, in place. It is the inverse of ConvertToEnglish and is called only by
        ' WriteProperties before packing. Each block applies only when the global unit setting
        ' selects the non-metric unit, and for alarm 3 only when the probe's Calc matches.
        Try
            ' Probe type is not checked: all seven probes are converted under the same unit
            ' settings.
            For i As Integer = 0 To 6
                'Alert 1 - Feuchtigkeit
                If DeviceData.UnitHumidity = eUnit.UNIT_HUMI_AW Then                            'aw -> %
                    ' Water activity to percent: 0.35 becomes 35.
                    DeviceData.Probe(i).Alert1Low *= 100
                    DeviceData.Probe(i).Alert1High *= 100
                    DeviceData.Probe(i).Alert1Hysterese *= 100
                End If

                'Alert 2 - Temperatur
                If DeviceData.UnitTemperature = eUnit.UNIT_F Then                          'f -> c
                    ' Fahrenheit to Celsius: 68 gives (68 − 32) / 1.8 = 20. The hysteresis is a
                    ' difference, so it is only divided: 1.8 becomes 1.
                    DeviceData.Probe(i).Alert2Low = CType((DeviceData.Probe(i).Alert2Low - 32) / 1.8, Single)
                    DeviceData.Probe(i).Alert2High = CType((DeviceData.Probe(i).Alert2High - 32) / 1.8, Single)
                    DeviceData.Probe(i).Alert2Hysterese = CType((DeviceData.Probe(i).Alert2Hysterese / 1.8), Single)

                    'F wenn calc T und f/c gewählt ist muss alert 3 konvertiert weden
                    If DeviceData.Probe(i).Calc = eCalculations.CALC_DEWPOINT_DP Or
                    DeviceData.Probe(i).Calc = eCalculations.CALC_FROSTPOINT_FP Or
                    DeviceData.Probe(i).Calc = eCalculations.CALC_WETBULB_Tw Then
                        ' Alarm 3 holds a temperature only for dew point, frost point and wet
                        ' bulb, so only those calculations convert it here.
                        DeviceData.Probe(i).Alert3Low = CType((DeviceData.Probe(i).Alert3Low - 32) / 1.8, Single)
                        DeviceData.Probe(i).Alert3High = CType((DeviceData.Probe(i).Alert3High - 32) / 1.8, Single)
                        DeviceData.Probe(i).Alert3Hysterese = CType(DeviceData.Probe(i).Alert3Hysterese / 1.8, Single)
                    End If
                End If

                'Alert 3 - Const Pressure
                'prv -> InHg  
                If DeviceData.UnitPressure = eUnit.UNIT_InHG Then
                    'Alarm 3 konvertieren wenn PR (bei E gewählt) oder Pv
                    If DeviceData.Probe(i).Calc = eCalculations.CALC_PARTIAL_PR_E Or DeviceData.Probe(i).Calc = eCalculations.CALC_SATURATION_PR_Ew Then
                        ' Inch of mercury to the device unit: 29.92 × 33.8638 ≈ 1013.2.
                        ' PressureConst below is converted for every probe, not only pressure
                        ' calculations.
                        DeviceData.Probe(i).Alert3Low = DeviceData.Probe(i).Alert3Low * 33.8638
                        DeviceData.Probe(i).Alert3High = DeviceData.Probe(i).Alert3High * 33.8638
                        DeviceData.Probe(i).Alert3Hysterese = DeviceData.Probe(i).Alert3Hysterese * 33.8638
                    End If

                    ' The constant pressure is converted whenever the pressure unit is inches of
                    ' mercury.
                    DeviceData.Probe(i).PressureConst = DeviceData.Probe(i).PressureConst * 33.8638
                End If

                'prv -> PSI
                If DeviceData.UnitPressure = eUnit.UNIT_PSI Then
                    If DeviceData.Probe(i).Calc = eCalculations.CALC_PARTIAL_PR_E Or DeviceData.Probe(i).Calc = eCalculations.CALC_SATURATION_PR_Ew Then
                        ' PSI to the device unit: 14.7 / 0.0145037 ≈ 1013.5.
                        DeviceData.Probe(i).Alert3Low = DeviceData.Probe(i).Alert3Low / 0.0145037
                        DeviceData.Probe(i).Alert3High = DeviceData.Probe(i).Alert3High / 0.0145037
                        DeviceData.Probe(i).Alert3Hysterese = DeviceData.Probe(i).Alert3Hysterese / 0.0145037
                    End If
                    DeviceData.Probe(i).PressureConst = DeviceData.Probe(i).PressureConst / 0.0145037
                End If

                '---------------------------------------------------------------
                'F wenn calc h gewählt ist muss alert 3 konvertiert weden
                'h  -> BTU/lb
                If DeviceData.UnitEnthalpie = eUnit.UNIT_BTUlb Then
                    If DeviceData.Probe(i).Calc = eCalculations.CALC_ENTHALPY_H Then          'h -> BTU/lb
                        ' BTU/lb back to the device's enthalpy unit: 30 gives (30 − 7.68) / 0.4299
                        ' ≈ 51.9. The hysteresis skips the offset.
                        DeviceData.Probe(i).Alert3Low = CType((DeviceData.Probe(i).Alert3Low - 7.68) / 0.4299, Single)
                        DeviceData.Probe(i).Alert3High = CType((DeviceData.Probe(i).Alert3High - 7.68) / 0.4299, Single)
                        DeviceData.Probe(i).Alert3Hysterese = CType((DeviceData.Probe(i).Alert3Hysterese / 0.4299), Single)
                    End If
                End If
                '---------------------------------------------------------------
                'F wenn calc dv, dvs gewählt ist muss alert 3 konvertiert weden
                'v -> grain/ft3
                If DeviceData.UnitConcentration = eUnit.UNIT_grft3 Then
                    If DeviceData.Probe(i).Calc = eCalculations.CALC_VAPOR_CONC_Dv Or DeviceData.Probe(i).Calc = eCalculations.CALC_CONC_AT_SAT_Dvs Then
                        ' Grain per cubic foot back to the device unit: 4.37 / 0.437 = 10.
                        DeviceData.Probe(i).Alert3Low = DeviceData.Probe(i).Alert3Low / 0.437
                        DeviceData.Probe(i).Alert3High = DeviceData.Probe(i).Alert3High / 0.437
                        DeviceData.Probe(i).Alert3Hysterese = DeviceData.Probe(i).Alert3Hysterese / 0.437
                    End If
                End If

                '---------------------------------------------------------------
                'v -> grains/lb 
                If DeviceData.UnitAbsHumi = eUnit.UNIT_grlb Then
                    If DeviceData.Probe(i).Calc = eCalculations.CALC_SPEC_HUMI_Q Or
                    DeviceData.Probe(i).Calc = eCalculations.CALC_MIXING_RATIO_R Then   'Alarm 3 
                        ' Grain per pound back to the device unit: 70 / 7 = 10.
                        DeviceData.Probe(i).Alert3Low = CType(DeviceData.Probe(i).Alert3Low / 7, Single)
                        DeviceData.Probe(i).Alert3High = CType(DeviceData.Probe(i).Alert3High / 7, Single)
                        DeviceData.Probe(i).Alert3Hysterese = CType(DeviceData.Probe(i).Alert3Hysterese / 7, Single)
                    End If
                End If
            Next
        Catch ex As Exception
            ' An exception ends the loop, so probes after the failing one stay unconverted.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------
    '-----------------------------------------------------------------------------

    Private Sub ConvertToEnglish(ByRef DeviceData As tsProperties)
        ' Scratch values for one probe; each is assigned inside the branch that stores it, so
        ' nothing carries over between probes.
        Dim FAlert1Low As Single
        Dim FAlert1High As Single
        Dim FAlert1Hysterese As Single
        Dim FAlert2Low As Single
        Dim FAlert2High As Single
        Dim FAlert2Hysterese As Single
        Dim FAlert3Low As Single
        Dim FAlert3High As Single
        Dim FAlert3Hysterese As Single
        Dim PressureConst As Single

        Try
            ' Converts the device's metric values of probes 0 to 6 into the selected display
            ' units, in place. It is called after ReadProperties decodes them and after
            ' WriteProperties packs them, with the same unit and Calc conditions as
            ' ConvertToMetric. Results are rounded to five decimals before being stored as Single.
            For i As Integer = 0 To 6
                'Alert 1 - Feuchtigkeit
                If DeviceData.UnitHumidity = eUnit.UNIT_HUMI_AW Then        '% -> aw 
                    ' Percent to water activity: 35 becomes 0.35.
                    FAlert1Low = DeviceData.Probe(i).Alert1Low / 100
                    FAlert1High = DeviceData.Probe(i).Alert1High / 100
                    FAlert1Hysterese = DeviceData.Probe(i).Alert1Hysterese / 100


                    DeviceData.Probe(i).Alert1Low = FAlert1Low
                    DeviceData.Probe(i).Alert1High = FAlert1High
                    DeviceData.Probe(i).Alert1Hysterese = FAlert1Hysterese
                End If

                'Alert 2 - Temperatur
                If DeviceData.UnitTemperature = eUnit.UNIT_F Then           'c -> f
                    ' Celsius to Fahrenheit: 20 gives 20 × 1.8 + 32 = 68. The hysteresis is only
                    ' scaled.
                    FAlert2Low = Math.Round((DeviceData.Probe(i).Alert2Low * (1.8) + 32), 5)
                    FAlert2High = Math.Round((DeviceData.Probe(i).Alert2High * (1.8) + 32), 5)
                    FAlert2Hysterese = Math.Round((DeviceData.Probe(i).Alert2Hysterese * (1.8)), 5)

                    DeviceData.Probe(i).Alert2Low = FAlert2Low
                    DeviceData.Probe(i).Alert2High = FAlert2High
                    DeviceData.Probe(i).Alert2Hysterese = FAlert2Hysterese

                    'F wenn calc t und c/f gewählt ist muss alert 3 konvertiert weden
                    If DeviceData.Probe(i).Calc = eCalculations.CALC_DEWPOINT_DP Or
                    DeviceData.Probe(i).Calc = eCalculations.CALC_FROSTPOINT_FP Or
                    DeviceData.Probe(i).Calc = eCalculations.CALC_WETBULB_Tw Then
                        ' Same Calc condition as in ConvertToMetric, so alarm 3 converts back only
                        ' when it was converted forward.
                        FAlert3Low = Math.Round((DeviceData.Probe(i).Alert3Low * (1.8) + 32), 5)
                        FAlert3High = Math.Round((DeviceData.Probe(i).Alert3High * (1.8) + 32), 5)
                        FAlert3Hysterese = Math.Round((DeviceData.Probe(i).Alert3Hysterese * (1.8)), 5)

                        DeviceData.Probe(i).Alert3Low = FAlert3Low
                        DeviceData.Probe(i).Alert3High = FAlert3High
                        DeviceData.Probe(i).Alert3Hysterese = FAlert3Hysterese
                    End If
                End If

                'Alert 3 - Const Pressure
                'dez -> InHg  
                If DeviceData.UnitPressure = eUnit.UNIT_InHG Then
                    'Alarm 3 konvertieren wenn PR (bei E gewählt) oder Pv
                    If DeviceData.Probe(i).Calc = eCalculations.CALC_PARTIAL_PR_E Or DeviceData.Probe(i).Calc = eCalculations.CALC_SATURATION_PR_Ew Then

                        ' Device unit to inches of mercury: 1013.2 / 33.8638 ≈ 29.92.
                        FAlert3Low = Math.Round((DeviceData.Probe(i).Alert3Low / 33.8638), 5)
                        FAlert3High = Math.Round((DeviceData.Probe(i).Alert3High / 33.8638), 5)
                        FAlert3Hysterese = Math.Round((DeviceData.Probe(i).Alert3Hysterese / 33.8638), 5)

                        DeviceData.Probe(i).Alert3Low = FAlert3Low
                        DeviceData.Probe(i).Alert3High = FAlert3High
                        DeviceData.Probe(i).Alert3Hysterese = FAlert3Hysterese
                    End If
                    ' The constant pressure is converted whenever the unit is inches of mercury,
                    ' like its counterpart in ConvertToMetric.
                    PressureConst = Math.Round((DeviceData.Probe(i).PressureConst / 33.8638), 5)
                    DeviceData.Probe(i).PressureConst = PressureConst
                End If

                'dev -> PSI
                If DeviceData.UnitPressure = eUnit.UNIT_PSI Then
                    If DeviceData.Probe(i).Calc = eCalculations.CALC_PARTIAL_PR_E Or DeviceData.Probe(i).Calc = eCalculations.CALC_SATURATION_PR_Ew Then
                        ' Device unit to PSI: 1013.25 × 0.0145037 ≈ 14.70.
                        FAlert3Low = Math.Round((DeviceData.Probe(i).Alert3Low * 0.0145037), 5)
                        FAlert3High = Math.Round((DeviceData.Probe(i).Alert3High * 0.0145037), 5)
                        FAlert3Hysterese = Math.Round((DeviceData.Probe(i).Alert3Hysterese * 0.0145037), 5)

                        DeviceData.Probe(i).Alert3Low = FAlert3Low
                        DeviceData.Probe(i).Alert3High = FAlert3High
                        DeviceData.Probe(i).Alert3Hysterese = FAlert3Hysterese
                    End If
                    PressureConst = Math.Round((DeviceData.Probe(i).PressureConst * 0.0145037), 5)
                    DeviceData.Probe(i).PressureConst = PressureConst
                End If

                '---------------------------------------------------------------
                'F wenn calc h gewählt ist muss alert 3 konvertiert weden
                'h -> BTU/lb
                If DeviceData.UnitEnthalpie = eUnit.UNIT_BTUlb Then
                    If DeviceData.Probe(i).Calc = eCalculations.CALC_ENTHALPY_H Then          'h -> BTU/lb
                        ' Enthalpy to BTU/lb: 51.92 × 0.4299 + 7.68 ≈ 30.0.
                        FAlert3Low = Math.Round((DeviceData.Probe(i).Alert3Low * (0.4299) + 7.68), 5)
                        FAlert3High = Math.Round((DeviceData.Probe(i).Alert3High * (0.4299) + 7.68), 5)
                        FAlert3Hysterese = Math.Round((DeviceData.Probe(i).Alert3Hysterese * (0.4299)), 5)

                        DeviceData.Probe(i).Alert3Low = FAlert3Low
                        DeviceData.Probe(i).Alert3High = FAlert3High
                        DeviceData.Probe(i).Alert3Hysterese = FAlert3Hysterese
                    End If
                End If
                '---------------------------------------------------------------
                'F wenn calc dx, v gewählt ist muss alert 3 konvertiert weden
                'v -> grain/ft3
                If DeviceData.UnitConcentration = eUnit.UNIT_grft3 Then
                    If DeviceData.Probe(i).Calc = eCalculations.CALC_VAPOR_CONC_Dv Or DeviceData.Probe(i).Calc = eCalculations.CALC_CONC_AT_SAT_Dvs Then
                        ' Device unit to grain per cubic foot: 10 × 0.437 = 4.37.
                        FAlert3Low = Math.Round((DeviceData.Probe(i).Alert3Low * (0.437)), 5)
                        FAlert3High = Math.Round((DeviceData.Probe(i).Alert3High * (0.437)), 5)
                        FAlert3Hysterese = Math.Round((DeviceData.Probe(i).Alert3Hysterese * (0.437)), 5)

                        DeviceData.Probe(i).Alert3Low = FAlert3Low
                        DeviceData.Probe(i).Alert3High = FAlert3High
                        DeviceData.Probe(i).Alert3Hysterese = FAlert3Hysterese
                    End If
                End If

                '---------------------------------------------------------------
                'v -> grains/lb 
                If DeviceData.UnitAbsHumi = eUnit.UNIT_grlb Then
                    If DeviceData.Probe(i).Calc = eCalculations.CALC_SPEC_HUMI_Q Or
                    DeviceData.Probe(i).Calc = eCalculations.CALC_MIXING_RATIO_R Then   'Alarm 3 
                        ' Device unit to grain per pound: 10 × 7 = 70.
                        FAlert3Low = Math.Round(CType((DeviceData.Probe(i).Alert3Low * 7), Single), 5)
                        FAlert3High = Math.Round(CType((DeviceData.Probe(i).Alert3High * 7), Single), 5)
                        FAlert3Hysterese = Math.Round(CType((DeviceData.Probe(i).Alert3Hysterese * 7), Single), 5)

                        DeviceData.Probe(i).Alert3Low = FAlert3Low
                        DeviceData.Probe(i).Alert3High = FAlert3High
                        DeviceData.Probe(i).Alert3Hysterese = FAlert3Hysterese
                    End If
                End If
            Next
        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class

Imports System.IO
Imports System.Globalization
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml.Serialization

''' <summary>
''' The settings of HW4 (HW4.INI), the language file and the audit trail of user events.
''' HW4.INI is a plain INI file: [sections] with key=value lines. The settings are kept in the
''' shared fields below; each field, structure member and array element is one key, named by its
''' path (e.g. "ColumnsSettings.Width(3)", "Unit(2).sUnitsName"). The alarm settings are kept in
''' HW4_AlarmSettings.xml beside the INI file.
''' The INI file lies in the folder named in %APPDATA%\BRASATRA_HW4\HW4_CurrentDirectory.txt, or
''' in the program folder; a program folder copy serves as the default.
''' </summary>
Partial Public Class IniFile

#Region "Types"

    ''' <summary>
    ''' Stored in StrHW4Set.iTreeViewMode. ToText writes an enum by its member name, for example
    ''' "iTreeViewMode=UnitAddress", and FromText reads it back with Enum.Parse ignoring case.
    ''' Renaming a member therefore makes old INI files fail to parse for this key, and ReadValue
    ''' then keeps the default.
    ''' </summary>
    Public Enum eTreeViewMode
        UnitName = 0
        UnitType = 1
        UnitAddress = 2
        UnitSerialNumber = 3
    End Enum

    ''' <summary>
    ''' A separate type from eTreeViewMode with the same names and values. It is stored by name in
    ''' StrHW4Set.iTreeSortMode, so renaming a member has the same effect on old INI files.
    ''' </summary>
    Public Enum eTreeSortMode
        UnitName = 0
        UnitType = 1
        UnitAddress = 2
        UnitSerialNumber = 3
    End Enum

    ' Numbers of user events ([Event.Messages] of the language file).
    Public Enum eINILogType
        ''' <summary>
        ''' These values reach WriteUserEvt as EventNumber, which writes them as decimal text in the
        ''' third tab-separated field of an audit line.
        ''' </summary>
        AdjustTempError = 269
        AdjustTemp = 270
    End Enum

    ''' <summary>
    ''' sys_AddrChange and sys_NewAddress share 273. Converting 273 back to a name with ToString may
    ''' give either of them, so compare these values as numbers.
    ''' </summary>
    Public Enum UserEvents
        sys_SendSysProperties = 267
        sys_AddrChange = 273
        sys_NewAddress = 273
        sys_NewLanguageFile = 277
    End Enum

    Public Enum UserEvent
        ''' <summary>
        ''' Several members share a number: 270 twice, and 344 for both ReflashedOk and
        ''' DeviceUpdated. Each pair writes the same event number, so the audit trail cannot tell
        ''' them apart.
        ''' </summary>
        deUserEvent_ProtocolFileCreate = 264
        deUserEvent_NewFileChkSum = 266
        deUserEvent_OkNameSNrText = 267
        deUserEvent_AdjustOkNameSNr = 270
        deUserEvent_CO2AdjustNameSNr = 270
        deUserEvent_TimeSyncNameSNr = 271
        eRIGHTS_USERMOD = 273
        deUserEvent_AdjustResetNameSNr = 334
        deUserEvent_ReflashedOk = 344
        DeviceUpdated = 344
    End Enum

    ' The same event numbers under the names some screens use for them.
    Public Enum SEventUserType
        ''' <summary>
        ''' The numbers match the ones in UserEvent (264, 266, 267, 273). Changing a number here
        ''' without changing it there splits one event into two numbers.
        ''' </summary>
        Unit_Write_Protokoll_File = 264
        Unit_Write_Protokoll_CheckSum = 266
        Unit_Write_Properties = 267
        Unit_New_Address = 273
    End Enum

    Public Enum SysEvt
        ''' <summary>
        ''' 264 and 266 are the same event numbers as UserEvent.deUserEvent_ProtocolFileCreate and
        ''' deUserEvent_NewFileChkSum.
        ''' </summary>
        UsrCnf = 264
        UsrProtFile = 266
    End Enum

    Public Enum enEvtUserActions
        ''' <summary>
        ''' Same pair of numbers as SysEvt, under other names.
        ''' </summary>
        ProtokollCreated = 264
        CheckSumProtokollCreated = 266
    End Enum

    Public Enum enmUserEvent
        ''' <summary>
        ''' Same number as UserEvent.deUserEvent_ReflashedOk and DeviceUpdated.
        ''' </summary>
        FirmwareUpdate = 344
    End Enum

    ''' <summary>
    ''' File formats of the logger data export (StrHW4Set.RoPcbFileFormat).
    ''' </summary>
    Public Class StrHW4ufo
        Public Enum eFileFormat
            ''' <summary>
            ''' StrHW4Set.RoPcbFileFormat is an Integer, so the INI file holds the number (0 or 1)
            ''' and not the member name. Renaming these members does not affect stored settings.
            ''' </summary>
            Text = 0
            Binary = 1
        End Enum
    End Class

    ''' <summary>
    ''' A group of the device tree. Index 0 of StrNetz is unused.
    ''' </summary>
    Public Structure StrNetzGroupHW4
        Dim iNetzGroup As Integer
        Dim ParentGroupID As Integer
        Dim sNetzName As String
        Dim Expanded As Boolean
        Dim GroupAdjust As String
        Dim SelectedItems As String
        Dim ImageFileName As String
        ''' <summary>
        ''' Written as "Group(i).TextLabels.Count" followed by one "Group(i).TextLabels(j)" key per
        ''' entry. A Nothing array writes no keys, and on reading the field then keeps its current
        ''' value.
        ''' </summary>
        Dim TextLabels() As String
    End Structure

    ''' <summary>
    ''' A user account. Index 0 is unused and index 1 is the HW4 system account; users start at 2.
    ''' lCode holds the password code, "0" for a deleted and "-1" for a disabled user. Userright
    ''' is a string of "0"/"1" flags (see Var.eUserRights); Savedate is the day (counted from
    ''' 1.1.2000) until which the password is valid.
    ''' </summary>
    Public Structure tsUser
        Dim sName As String
        Dim sBeschreibung As String
        ''' <summary>
        ''' Each member becomes a key such as "User(2).lCode" in [Users]. CompleteSettings turns a
        ''' missing string into "", so code comparing lCode with "0" or "-1" never sees Nothing.
        ''' </summary>
        Dim lCode As String
        Dim Userright As String
        Dim Savedate As String
        Dim bAdministrator As String
        ''' <summary>
        ''' FromText accepts "0"/"1" as well as "True"/"False" for Boolean keys, so a hand-edited
        ''' INI may use either form.
        ''' </summary>
        Dim bUseActiveDir As Boolean
        Dim bForceChange As Boolean
    End Structure

    ''' <summary>
    ''' Read from [Liscense] with an empty key prefix, so the keys are the bare member names, such
    ''' as "lLiscenseKey=…". The Long members go through Convert.ChangeType with the invariant
    ''' culture, and a value that does not parse keeps its default.
    ''' </summary>
    Public Structure tsLiscense
        Dim ByLiscenseID As Byte
        Dim lLiscenseSNR As Long
        Dim lLiscenseKey As Long
        Dim iEvaluationCount As Integer
        Dim sLiscenseUser As String
        Dim sLiscenseCompany As String
        Dim sLiscenseTown As String
        Dim sLiscenseCountry As String
        Dim sLiscenseTel As String
        Dim sLiscenseEmail As String
    End Structure

    Public Structure tsViewData
        ''' <summary>
        ''' A nested structure is written member by member with dotted keys such as
        ''' "ChartData.Name". Members whose type is neither simple, a list or array, nor creatable
        ''' are skipped on writing and reading.
        ''' </summary>
        Dim ChartData As RoChart.RoChart.tsChartStyle
        Dim SelectedTab As Integer
        Dim ShowBackgroundImage As Boolean
        Dim ShowAlarmZone As Boolean
        Dim ShowHeader As Boolean
        Dim ShowToolbar As Boolean
        Dim PrintDeviceName As Boolean
        Dim PrintDeviceSerial As Boolean
        Dim PrintDeviceVersion As Boolean
        Dim PrintProbeInfo As Boolean
        Dim PrintProcessName As Boolean
        Dim PrintUserInfo As Boolean
    End Structure

    ''' <summary>
    ''' State of the internet update check.
    ''' </summary>
    Public Structure tsBrasatraINFO
        Dim sUpdateHW4 As Boolean
        Dim sUpdateInfo As Boolean
        Dim sHW4Update As String
        Dim sHumidityINFO As String
    End Structure

    Public Structure tsAWQuick
        Dim QuickMode As Boolean
        Dim Dwell As Integer
        Dim DeltaTQuick As Single
        Dim DeltaHAwe As Single
        Dim DeltaTAwe As Single
        ''' <summary>
        ''' A List(Of Integer) is written as "AWQuick.ColumnsWidth.Count" plus indexed keys. On
        ''' reading, ReadValue builds a new List. SetDefaults and CompleteSettings make sure it is
        ''' not Nothing.
        ''' </summary>
        Dim ColumnsWidth As List(Of Integer)
    End Structure

    ''' <summary>
    ''' Columns of the unit view (uCtrlSingle): shown, width and display order per column.
    ''' </summary>
    Public Structure tsColumnsSettings
        ''' <summary>
        ''' SetDefaults sizes all three arrays to SINGLE_COLUMNS: all visible, 80 wide, and Order
        ''' 0..19. An INI file with another ".Count" gives the array that length instead, so callers
        ''' must not assume 20 entries.
        ''' </summary>
        Dim Visible() As Boolean
        Dim Width() As Integer
        Dim Order() As Integer
    End Structure

    ''' <summary>
    ''' The program options.
    ''' </summary>
    Public Class tsHW4Set
        ''' <summary>
        ''' Held as a class, so ReadValue fills the instance SetDefaults created in place, and keys
        ''' are matched by member name. Renaming a field drops its stored value. Adding a field lets
        ''' it start from its default until the next WriteIniFile.
        ''' </summary>
        Public AWQuick As tsAWQuick
        Public ActivationEnergy As Double
        Public AdjustRange As Boolean
        Public AdjustRangeContent As String
        Public AlarmFilePath As String
        Public AutoDownloadStartHour As Integer
        Public AutoLogin As Boolean
        Public AwColumnWidths As String
        Public AwReportAutoEnable As Boolean
        Public AwReportDefaultPath As String
        ''' <summary>
        ''' ToText writes a TimeSpan in the invariant "c" format, for example "01:30:00" for ninety
        ''' minutes, and TimeSpan.Parse reads that back.
        ''' </summary>
        Public BufferSizeTimeSpan As TimeSpan
        Public ChartFormHeight As Integer
        Public ChartFormLeft As Integer
        Public ChartFormMaximized As Boolean
        Public ChartFormTop As Integer
        Public ChartFormWidth As Integer
        Public ColumnsSettings As tsColumnsSettings
        Public CreateReportTemplate As String
        Public DataFileSaveAsPath As String
        Public Debug As Boolean
        Public DialNumber As String
        Public DirectoryAdjust As String
        Public DirectoryProperties As String
        Public DisableEthernet As Boolean
        Public DisableExitAfterWrongLogin As Boolean
        Public DisableUSB As Boolean
        Public DisableUSBAutoDetect As Boolean
        Public DownloadManagerLastSettings As String
        Public EthernetTimeout As Integer
        Public FastConfTemplate As String
        Public GPDevBatSigShown As Boolean
        Public GPNetBatSigShown As Boolean
        Public GpLanInterfaceIp As String
        Public HW4SynchCloseFileName As String
        Public HW4SynchEnable As Boolean
        Public HW4SynchOpenFileName As String
        Public HW4SynchTimeout As Integer
        Public Height As Integer
        Public HideLDPAdjustDisclaimer As Boolean
        Public LastConvertPath As String
        Public Left As Integer
        Public Maximized As Boolean
        Public ModemPort As Integer
        Public ModemStatus As Boolean
        Public MonitoringTimeOffset As Integer
        Public OEM As Boolean
        Public OnlineLoggDefaultDeviceText As Integer
        Public OnlineLoggDefaultExtension As Integer
        Public OnlineLoggDefaultIndexer As Integer
        Public OnlineLoggDefaultInterval As Integer
        Public OnlineLoggDefaultMode As Integer
        Public OnlineLoggDefaultName As String
        Public OnlineLoggDefaultPath As String
        Public PDFUseArialUniCodeMS As Boolean
        Public ReportCustomLogoPath As String
        Public ReportHideValues As String
        Public ReportLastMailReceivers As String
        Public ReportLastMode As Integer
        Public ReportLastOpenAfter As Boolean
        Public ReportLastSavePath As String
        Public ReportLastScaleMode As Integer
        Public ReportLastSendMail As Boolean
        Public ReportLastTitle As String
        Public ReportShowLabels As Boolean
        Public ReportShowRoller As Boolean
        Public ReportUseCustomLogo As Boolean
        Public RoPCBAdjustRHS As Boolean
        Public RoPCBAdjustRef As Integer
        ''' <summary>
        ''' Holds a StrHW4ufo.eFileFormat value as its number.
        ''' </summary>
        Public RoPcbFileFormat As Integer
        Public StartInSystray As Boolean
        Public TCPBusyTimeout As Integer
        Public TimeSynchEnable As Boolean
        Public TimeSynchMaxDiff As Integer
        Public Top As Integer
        Public Trace As Boolean
        Public TraceFileName As String
        Public UpdateIntervall As Integer
        Public UserInterfaceVisible As Boolean
        Public Width As Integer
        Public bCeck As Boolean
        Public bChangePW As Boolean
        Public bHW4LogControl As Boolean
        Public bNewUnitProcoll As Boolean
        Public bNewUnitProcollOpen As Boolean
        Public bOnlineMonitoring As Boolean
        Public bOnlineViewCart As Boolean
        Public bOpcMode As Boolean
        Public bPwTimeOK As Boolean
        Public bQuitCheckPw As Boolean
        Public bShowBackgroundImageHW4 As Boolean
        Public bTrendVisible As Boolean
        Public bUnitAbsHumi As Byte
        Public bUnitAltitude As Byte
        Public bUnitConcentration As Byte
        Public bUnitEnthalpie As Byte
        Public bUnitHumidity As Byte
        Public bUnitPressure As Byte
        Public bUnitTemperature As Byte
        Public bUserControl As Boolean
        Public iChangeNow As Integer
        Public iGroupFont As Integer
        Public iMaxDeltaJus As Integer
        Public iOnlineinterval As Integer
        Public iPwTimeNew As Integer
        Public iSingleFont As Integer
        Public iSplitterY_X As Integer
        Public iSplitterY_Y As Integer
        Public iSplitter_uCtrlNet_X As Integer
        Public iSplitter_uCtrlNet_Y As Integer
        Public iSplitter_uCtrlSingle_X As Integer
        Public iSplitter_uCtrlSingle_Y As Integer
        ''' <summary>
        ''' Typed as the enum, unlike RoPcbFileFormat, so it is stored by name (see eTreeSortMode).
        ''' </summary>
        Public iTreeSortMode As eTreeSortMode
        Public iTreeViewMode As eTreeViewMode
        Public iUserNr As Integer
        ''' <summary>Check value of the user list, set with the licence (frmHW4_ID).</summary>
        Public lassembly As Long
        Public sDefaultPathEventLoggerFile As String
        ''' <summary>
        ''' CompleteSettings replaces an empty value of this and the other sDefaultPath… members
        ''' with IniFilePath.
        ''' </summary>
        Public sDefaultPathINI As String
        Public sDefaultPathMonitoring As String
        Public sDefaultPathProtokollFile As String
        Public sDefaultPathSEventHW4File As String
        Public sDefaultPathSEventUserFile As String
        Public sDefaultPathSYSFile As String
        Public sDefaultPathSaveLogFile As String
        Public sNewProtocoOpenWith As String
        Public sUnitH As String
        Public sValuesPressureKonstant As String
    End Class

#End Region

#Region "Settings"

    ''' <summary>
    ''' Looked up first in IniFilePath and then, as a default copy, in the program folder.
    ''' </summary>
    Public Const INI_FILE_NAME As String = "HW4.INI"
    ''' <summary>
    ''' Read from and written to IniFilePath only. The program folder holds no default copy for it.
    ''' </summary>
    Public Const ALARM_FILE_NAME As String = "HW4_AlarmSettings.xml"
    ''' <summary>Number of columns of the unit view (uCtrlSingle).</summary>
    Private Const SINGLE_COLUMNS As Integer = 20

    ''' <summary>The units; index 0 is unused.</summary>
    Public Shared StrUnit() As DeviceSettings = New DeviceSettings() {New DeviceSettings}
    ''' <summary>
    ''' SetDefaults replaces this object on every ReadIniFile. Code that kept a reference to the old
    ''' instance no longer sees the settings that were read.
    ''' </summary>
    Public Shared StrHW4Set As New tsHW4Set
    Public Shared StrLiscense As tsLiscense
    ''' <summary>
    ''' Two entries, the unused index 0 and the system account at 1. CompleteSettings grows a
    ''' shorter array back to this size.
    ''' </summary>
    Public Shared StrUser() As tsUser = New tsUser(1) {}
    ''' <summary>
    ''' Only the unused index 0 until [Groups] is read.
    ''' </summary>
    Public Shared StrNetz() As StrNetzGroupHW4 = New StrNetzGroupHW4(0) {}
    Public Shared StrViewData As tsViewData
    Public Shared brasatraINFO As tsBrasatraINFO
    ''' <summary>Name of the language file in AppDirectory\language, without ".txt".</summary>
    Public Shared Languagefile As String = ""

    ''' <summary>
    ''' Nothing when HW4_AlarmSettings.xml is missing or unreadable. WriteIniFile then writes no
    ''' XML.
    ''' </summary>
    Public AlarmSettings As Alarm.AlarmSettings
    ''' <summary>True when HW4.INI is write-protected; nothing is saved then.</summary>
    Public ReadOnlyMode As Boolean
    ''' <summary>Folder of HW4.INI.</summary>
    Public IniFilePath As String

    ''' <summary>
    ''' Keys come from LanguageKey. ReadLanguageFileFromDisk replaces the whole dictionary under a
    ''' lock on this field, so readers see either the old table or the new one.
    ''' </summary>
    Private m_Language As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' COM port numbers, without the "COM" prefix, that IsBluetooth checks against. Stored as the
    ''' [Bluetooth] Ports key.
    ''' </summary>
    Private m_Bluetooth As New List(Of Integer)
    ''' <summary>
    ''' Taken when this instance is constructed and written as Started with every WriteIniFile.
    ''' </summary>
    Private m_StartTime As Date = Now
    Private m_Running As Boolean
    ''' <summary>
    ''' Serialises ReadIniFile, WriteIniFile and WriteUserEvt on this instance.
    ''' </summary>
    Private ReadOnly m_Lock As New Object
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    ''' <summary>
    ''' Finds and reads HW4.INI and the language file.
    ''' </summary>
    Public Sub New()
        ' These three values hold until the pointer file below names another folder. AppDirectory
        ' also locates the default INI copy and the language folder.
        Var.AppDirectory = Application.StartupPath
        Var.MyFolder = Var.AppDirectory
        Var.CurrentDirectory = Var.AppDirectory
        Try
            ' A text file in the user's ApplicationData folder whose first line names the folder
            ' that holds HW4.INI.
            Dim pointer As String = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "BRASATRA_HW4"), "HW4_CurrentDirectory.txt")
            If File.Exists(pointer) Then
                ' Only the first line counts. It is trimmed and must name an existing folder,
                ' otherwise CurrentDirectory stays the program folder.
                Dim folder As String = File.ReadAllLines(pointer, Encoding.Default).FirstOrDefault()
                If Not String.IsNullOrEmpty(folder) AndAlso Directory.Exists(folder.Trim) Then Var.CurrentDirectory = folder.Trim
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        ' Fixed here: every later read and write of HW4.INI, the alarm XML and the empty-path
        ' defaults uses this folder.
        IniFilePath = Var.CurrentDirectory
        ' Must run before the language file is read, because ReadIniFile sets Languagefile, which
        ' ReadLanguageFileFromDisk uses to choose the file.
        ReadIniFile()
        ReadLanguageFileFromDisk()
    End Sub

    ''' <summary>
    ''' Reads HW4.INI from the INI folder, else the default copy in the program folder. Missing
    ''' keys keep their defaults.
    ''' </summary>
    Public Sub ReadIniFile()
        SyncLock m_Lock
            Try
                ' Runs before parsing, so any key the file lacks keeps the default. It also
                ' discards in-memory changes that were not written with WriteIniFile.
                SetDefaults()
                Dim fileName As String = Path.Combine(IniFilePath, INI_FILE_NAME)
                ' A missing INI in the INI folder counts as a new install. The program folder copy
                ' is then read, but later writes still go to the INI folder.
                Var.NewInstall = Not File.Exists(fileName)
                If Var.NewInstall Then fileName = Path.Combine(Var.AppDirectory, INI_FILE_NAME)
                If File.Exists(fileName) Then
                    ' Read-only mode follows the attribute of the file in the INI folder only. A
                    ' write-protected default copy in the program folder does not stop saving to
                    ' the INI folder.
                    ReadOnlyMode = (File.GetAttributes(fileName) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly _
                                   AndAlso fileName = Path.Combine(IniFilePath, INI_FILE_NAME)
                    ' WriteIniFile writes UTF-8 with a byte order mark. Reading with UTF-8 drops
                    ' that mark, so it does not end up in the first line.
                    Dim sections As Dictionary(Of String, Dictionary(Of String, String)) = ParseIni(File.ReadAllLines(fileName, Encoding.UTF8))
                    Dim sec As Dictionary(Of String, String)

                    sec = GetSection(sections, "Language")
                    ' Unescaped because WriteIniFile writes the name through Escape.
                    If sec.ContainsKey("File") Then Languagefile = Unescape(sec("File"))
                    ' An empty key prefix makes the keys the bare member names. HasKeys with "" is
                    ' true once the section has any key, so an empty or missing section leaves the
                    ' defaults.
                    StrHW4Set = CType(ReadValue(GetSection(sections, "HW4Set"), "", GetType(tsHW4Set), StrHW4Set), tsHW4Set)
                    StrLiscense = CType(ReadValue(GetSection(sections, "Liscense"), "", GetType(tsLiscense), StrLiscense), tsLiscense)
                    StrViewData = CType(ReadValue(GetSection(sections, "ViewData"), "", GetType(tsViewData), StrViewData), tsViewData)
                    brasatraINFO = CType(ReadValue(GetSection(sections, "Info"), "", GetType(tsBrasatraINFO), brasatraINFO), tsBrasatraINFO)
                    StrNetzFild = CType(ReadValue(GetSection(sections, "NetzFild"), "", GetType(StrNetzFildHW4), StrNetzFild), StrNetzFildHW4)
                    ' The prefix "User" gives keys such as "User.Count" and "User(2).sName".
                    ' Without "User.Count" the default two-entry array stays.
                    StrUser = CType(ReadValue(GetSection(sections, "Users"), "User", GetType(tsUser()), StrUser), tsUser())
                    StrNetz = CType(ReadValue(GetSection(sections, "Groups"), "Group", GetType(StrNetzGroupHW4()), StrNetz), StrNetzGroupHW4())
                    ' Elements that existed before are filled in place. New DeviceSettings
                    ' elements are created only when some "Unit(i)." key exists; otherwise they
                    ' stay Nothing until CompleteSettings.
                    StrUnit = CType(ReadValue(GetSection(sections, "Units"), "Unit", GetType(DeviceSettings()), StrUnit), DeviceSettings())

                    sec = GetSection(sections, "Bluetooth")
                    m_Bluetooth.Clear()
                    If sec.ContainsKey("Ports") Then
                        ' The value is a semicolon list, for example "3;7" gives ports 3 and 7.
                        ' Empty pieces are skipped, and duplicates are kept as they are.
                        For Each port As String In sec("Ports").Split(";"c)
                            If port.Trim <> "" Then m_Bluetooth.Add(CInt(Var.RoVal(port)))
                        Next
                    End If
                End If
                ' Also runs when no INI file was found, so the fixed entries, empty-path defaults
                ' and Var.StrMyUnitDB are set up on a new install too.
                CompleteSettings()
                ' Read from the INI folder even when the INI came from the program folder copy.
                AlarmSettings = CType(LoadFromXML(Path.Combine(IniFilePath, ALARM_FILE_NAME), GetType(Alarm.AlarmSettings)), Alarm.AlarmSettings)
            Catch ex As Exception
                ' An exception leaves the settings as far as they were read. AlarmSettings keeps
                ' its earlier value if the failure came before the XML was loaded.
                Var.Event_Logg(ex.Message, ex.StackTrace)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Writes HW4.INI and the alarm settings to the INI folder (not in read-only mode).
    ''' </summary>
    Public Sub WriteIniFile()
        ' Checked before taking the lock. In read-only mode neither HW4.INI nor the alarm XML is
        ' touched.
        If ReadOnlyMode Then Return
        SyncLock m_Lock
            Try
                ' Creates the INI folder when missing, for example after the pointer file names a
                ' new folder.
                Directory.CreateDirectory(IniFilePath)
                Dim lines As New List(Of String)
                ' The file is rebuilt entirely from memory. Comments, unknown sections and unknown
                ' keys in the old HW4.INI are not kept.
                lines.Add("[Language]")
                lines.Add("File=" & Escape(Languagefile))
                ' WriteSection puts a blank line before each section header. Keys come from
                ' WriteValue by reflection, in the order that Members returns them.
                WriteSection(lines, "HW4Set", "", StrHW4Set, GetType(tsHW4Set))
                WriteSection(lines, "Liscense", "", StrLiscense, GetType(tsLiscense))
                WriteSection(lines, "ViewData", "", StrViewData, GetType(tsViewData))
                WriteSection(lines, "Info", "", brasatraINFO, GetType(tsBrasatraINFO))
                WriteSection(lines, "NetzFild", "", StrNetzFild, GetType(StrNetzFildHW4))
                ' Collections get a prefix so that the element keys read "User(i).…", matching
                ' what ReadIniFile passes to ReadValue.
                WriteSection(lines, "Users", "User", StrUser, GetType(tsUser()))
                WriteSection(lines, "Groups", "Group", StrNetz, GetType(StrNetzGroupHW4()))
                WriteSection(lines, "Units", "Unit", StrUnit, GetType(DeviceSettings()))
                lines.Add("")
                lines.Add("[Bluetooth]")
                ' The list is joined with the invariant culture, for example {3, 7} gives
                ' "Ports=3;7", which ReadIniFile splits again.
                lines.Add("Ports=" & String.Join(";", m_Bluetooth.Select(Function(p) p.ToString(Inv)).ToArray))
                lines.Add("")
                ' ReadIniFile does not read [Status] back. Running is "True" or "False", and both
                ' times use the round-trip "o" format.
                lines.Add("[Status]")
                lines.Add("Running=" & m_Running.ToString(Inv))
                lines.Add("Started=" & m_StartTime.ToString("o", Inv))
                lines.Add("Updated=" & Now.ToString("o", Inv))
                ' UTF8Encoding(True) writes a byte order mark. The whole file is replaced on every
                ' call.
                File.WriteAllLines(Path.Combine(IniFilePath, INI_FILE_NAME), lines.ToArray, New UTF8Encoding(True))
                ' SaveToXML creates or overwrites the file. Its exceptions are caught by the
                ' handler below.
                If AlarmSettings IsNot Nothing Then SaveToXML(Path.Combine(IniFilePath, ALARM_FILE_NAME), AlarmSettings)
            Catch ex As Exception
                ' Errors are logged and not passed to the caller, which cannot tell whether the
                ' save worked.
                Var.Event_Logg(ex.Message, ex.StackTrace)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Saves all settings at the end of HW4.
    ''' </summary>
    Public Sub SaveAll()
        ' Clears the running flag first so that the file saved at exit says Running=False.
        m_Running = False
        WriteIniFile()
    End Sub

    ''' <summary>
    ''' Notes in HW4.INI whether HW4 is running (called while it runs and when it ends).
    ''' </summary>
    Public Sub UpdateHW4RunningStatus(ByVal Running As Boolean)
        ' Every call rewrites the whole INI file, not just the [Status] keys.
        m_Running = Running
        WriteIniFile()
    End Sub

    ''' <summary>
    ''' Time this HW4 session started.
    ''' </summary>
    Public Function GetHW4StartTime() As Date
        Return m_StartTime
    End Function

    ''' <summary>
    ''' Defaults for the keys HW4.INI does not hold.
    ''' </summary>
    Private Sub SetDefaults()
        ' New instances replace the shared objects. The rest of the program must read them through
        ' these fields again after a ReadIniFile.
        StrHW4Set = New tsHW4Set
        StrLiscense = New tsLiscense
        StrViewData = New tsViewData
        brasatraINFO = New tsBrasatraINFO
        StrUser = New tsUser(1) {}
        StrNetz = New StrNetzGroupHW4(0) {}
        StrUnit = New DeviceSettings() {New DeviceSettings}
        With StrHW4Set
            ' Twenty columns shown, 80 wide, in order 0, 1, …, 19, used when the INI holds no
            ' ColumnsSettings keys.
            .ColumnsSettings.Visible = Enumerable.Repeat(True, SINGLE_COLUMNS).ToArray
            .ColumnsSettings.Width = Enumerable.Repeat(80, SINGLE_COLUMNS).ToArray
            .ColumnsSettings.Order = Enumerable.Range(0, SINGLE_COLUMNS).ToArray
            .AWQuick.ColumnsWidth = New List(Of Integer)
        End With
    End Sub

    ''' <summary>
    ''' After reading: no string stays Nothing, empty folders become the INI folder, each unit has
    ''' its entry in Var.StrMyUnitDB and the user list has its two fixed entries.
    ''' </summary>
    Private Sub CompleteSettings()
        ' tsHW4Set is a class, so FillEmptyStrings changes it in place and the return value can be
        ' ignored.
        FillEmptyStrings(StrHW4Set)
        ' The structures come back as changed copies and must be assigned back, as here.
        StrLiscense = CType(FillEmptyStrings(StrLiscense), tsLiscense)
        StrViewData = CType(FillEmptyStrings(StrViewData), tsViewData)
        brasatraINFO = CType(FillEmptyStrings(brasatraINFO), tsBrasatraINFO)
        ' ReDim Preserve keeps the entries that were read and creates missing ones as empty
        ' structures. On Nothing it creates a new two-entry array.
        If StrUser Is Nothing OrElse StrUser.Length < 2 Then ReDim Preserve StrUser(1)
        For i As Integer = 0 To UBound(StrUser)
            ' Array elements are structures, so the filled copy is written back into the array.
            StrUser(i) = CType(FillEmptyStrings(StrUser(i)), tsUser)
        Next
        If StrNetz Is Nothing OrElse StrNetz.Length < 1 Then StrNetz = New StrNetzGroupHW4(0) {}
        For i As Integer = 0 To UBound(StrNetz)
            StrNetz(i) = CType(FillEmptyStrings(StrNetz(i)), StrNetzGroupHW4)
        Next
        ' Guarantees the placeholder at index 0 even when [Units] held "Unit.Count=0".
        If StrUnit Is Nothing OrElse StrUnit.Length < 1 Then StrUnit = New DeviceSettings() {New DeviceSettings}
        For i As Integer = 0 To UBound(StrUnit)
            ' Fills holes left by ReadValue for elements that had no keys.
            If StrUnit(i) Is Nothing Then StrUnit(i) = New DeviceSettings
            ' DeviceSettings is a class, so its strings are filled in place.
            FillEmptyStrings(StrUnit(i))
        Next
        With StrHW4Set
            If .AWQuick.ColumnsWidth Is Nothing Then .AWQuick.ColumnsWidth = New List(Of Integer)
            ' An empty folder path falls back to the INI folder. A path that names a missing
            ' folder is kept as it is.
            If .sDefaultPathINI = "" Then .sDefaultPathINI = IniFilePath
            If .sDefaultPathSaveLogFile = "" Then .sDefaultPathSaveLogFile = IniFilePath
            If .sDefaultPathMonitoring = "" Then .sDefaultPathMonitoring = IniFilePath
            If .sDefaultPathSYSFile = "" Then .sDefaultPathSYSFile = IniFilePath
            If .sDefaultPathProtokollFile = "" Then .sDefaultPathProtokollFile = IniFilePath
            If .sDefaultPathEventLoggerFile = "" Then .sDefaultPathEventLoggerFile = IniFilePath
            If .sDefaultPathSEventHW4File = "" Then .sDefaultPathSEventHW4File = IniFilePath
            If .sDefaultPathSEventUserFile = "" Then .sDefaultPathSEventUserFile = IniFilePath
            If .AlarmFilePath = "" Then .AlarmFilePath = IniFilePath
        End With
        ' A first start is taken to be one where no language file was chosen in the INI.
        Var.firstStart = (Languagefile = "")
        ' A fresh array with the same bounds as StrUnit, index 0 included, in which each entry
        ' gets only its serial number. Whatever Var.StrMyUnitDB held before is replaced.
        Dim units(UBound(StrUnit)) As Var.StrUnitDB
        For i As Integer = 0 To UBound(StrUnit)
            units(i).MySerieNummer = StrUnit(i).sUnitSerialNumber
        Next
        Var.StrMyUnitDB = units
    End Sub

    ''' <summary>
    ''' Index in StrUnit of the unit with this serial number, -1 if there is none.
    ''' </summary>
    Public Shared Function GetINI_Index(ByVal SerialNumber As String) As Integer
        ' Starts at 1, past the placeholder. With duplicate serial numbers the lowest index wins.
        For i As Integer = 1 To UBound(StrUnit)
            If StrUnit(i) IsNot Nothing AndAlso StrUnit(i).sUnitSerialNumber = SerialNumber Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Port settings of unit Index: its own port, or for a unit behind another one (RS485) the
    ''' port of that master.
    ''' </summary>
    Public Function GetComSettings(ByVal Index As Integer) As Protocol.tsCommSettings
        Dim settings As New Protocol.tsCommSettings
        ' Index must be a valid index of StrUnit. With a Nothing entry the next line throws.
        Dim unit As DeviceSettings = StrUnit(Index)
        ' A non-empty master address marks a unit reached through another unit. Its interface type
        ' and address then come from the master fields.
        Dim isSlave As Boolean = Not String.IsNullOrEmpty(unit.sMasterInterfaceAdr)
        Dim address As String = If(isSlave, unit.sMasterInterfaceAdr, unit.sUnitInterfaceAdr)
        settings.InterfaceType = CType(If(isSlave, unit.iMasterInterface, unit.iUnitInterface), Protocol.eINTERFACE)
        ' Defaults for the two fields the Select does not set. For example, a USB unit keeps
        ' CommPort "1" and IP_Address "".
        settings.CommPort = "1"
        settings.USB_ID = "0"
        settings.IP_Address = ""
        Select Case settings.InterfaceType
            ' For example, a unit on COM with address "3" gives CommPort "3". The address text is
            ' passed as it is, with no "COM" added.
            Case Protocol.eINTERFACE.COM, Protocol.eINTERFACE.UART_API
                settings.CommPort = address
            Case Protocol.eINTERFACE.USB
                settings.USB_ID = address
            ' Every other interface value takes the address as an IP address.
            Case Else
                settings.IP_Address = address
        End Select
        ' The IP port is 2101 for every unit. The INI holds no per-unit port.
        settings.IP_Port = 2101
        ' An empty baud rate falls back to "19200". The other serial settings are fixed at 8 data
        ' bits, no parity and 1 stop bit.
        settings.Baudrate = If(String.IsNullOrEmpty(unit.sUnitBaudrate), "19200", unit.sUnitBaudrate)
        settings.DataBits = "8"
        settings.Parity = "none"
        settings.StopBits = "1"
        settings.MasterOnly = False
        Return settings
    End Function

#End Region

#Region "Bluetooth ports"

    Public Function IsBluetooth(ByVal Port As String) As Boolean
        ' "COM7" and "com7" both become 7 before the lookup, because the text is upper-cased and
        ' "COM" removed. Nothing is treated as "".
        Return m_Bluetooth.Contains(CInt(Var.RoVal(If(Port, "").ToUpperInvariant.Replace("COM", ""))))
    End Function

    Public Sub ClearBluetooth()
        m_Bluetooth.Clear()
    End Sub

    Public Sub AddBluetoothPort(ByVal Port As Integer)
        ' Adding a port twice keeps one entry. Ports read from the INI do not go through this
        ' check.
        If Not m_Bluetooth.Contains(Port) Then m_Bluetooth.Add(Port)
    End Sub

#End Region

#Region "XML files"

    ''' <summary>
    ''' Reads an object of type DataType from an XML file; Nothing when the file is missing or
    ''' cannot be read.
    ''' </summary>
    Public Shared Function LoadFromXML(ByVal FileName As String, ByVal DataType As Type) As Object
        Try
            ' A missing file is not logged. It returns Nothing like a read failure, so callers
            ' must handle Nothing.
            If Not File.Exists(FileName) Then Return Nothing
            Using stream As New FileStream(FileName, FileMode.Open, FileAccess.Read)
                ' Returning inside Using still closes the stream. Deserialize throws on XML that
                ' does not match DataType, which is logged below.
                Return New XmlSerializer(DataType).Deserialize(stream)
            End Using
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return Nothing
        End Try
    End Function

    Public Shared Sub SaveToXML(ByVal FileName As String, ByVal Data As Object)
        ' FileMode.Create truncates an existing file. This sub has no handler, so errors reach the
        ' caller.
        Using stream As New FileStream(FileName, FileMode.Create, FileAccess.Write)
            ' Serialises by the runtime type of Data, so LoadFromXML must be given that same type.
            Dim serializer As New XmlSerializer(Data.GetType)
            serializer.Serialize(stream, Data)
        End Using
    End Sub

#End Region

#Region "Language file"

    ''' <summary>
    ''' Text of a key in a section of the language file, e.g. ReadLanguageFile("[HW4.Main]",
    ''' "000006"); "" when the file has no such entry.
    ''' </summary>
    Public Function ReadLanguageFile(ByVal Section As String, ByVal Key As String) As String
        Dim text As String = Nothing
        SyncLock m_Language
            ' Locked because ReadLanguageFileFromDisk may swap m_Language at the same time.
            ' Sections and keys match ignoring case and surrounding spaces.
            If m_Language.TryGetValue(LanguageKey(Section, Key), text) Then Return text
        End SyncLock
        Return ""
    End Function

    ''' <summary>
    ''' As ReadLanguageFile(Section, Key), from the named language file (InetForm passes the one in
    ''' use).
    ''' </summary>
    Public Function ReadLanguageFile(ByVal FileName As String, ByVal Section As String, ByVal Key As String) As String
        ' The file in use is answered from the cached table. Any other name reloads and parses the
        ' whole file on every call.
        If String.Equals(FileName, Languagefile, StringComparison.OrdinalIgnoreCase) Then Return ReadLanguageFile(Section, Key)
        Dim table As Dictionary(Of String, String) = LoadLanguageTable(Path.Combine(Path.Combine(Var.AppDirectory, "language"), FileName & ".txt"))
        Dim text As String = Nothing
        If table.TryGetValue(LanguageKey(Section, Key), text) Then Return text
        Return ""
    End Function

    ''' <summary>
    ''' Loads AppDirectory\language\Languagefile.txt: "[section]" lines, then "key=text" lines
    ''' ("\n" in a text is a line break); the file ends with "[SIGNATURE]" and its CRC32. Without a
    ''' chosen language the first file of the folder is used.
    ''' </summary>
    Public Sub ReadLanguageFileFromDisk()
        ' Starts empty, so after any failure lookups return "" rather than texts from the previous
        ' language.
        Dim table As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Try
            Dim folder As String = Path.Combine(Var.AppDirectory, "language")
            Dim fileName As String = Path.Combine(folder, Languagefile & ".txt")
            ' For example, when Languagefile is "" or names a missing file, the first *.txt of the
            ' language folder sorted by name is used. Languagefile itself is not changed.
            If (Languagefile = "" OrElse Not File.Exists(fileName)) AndAlso Directory.Exists(folder) Then
                ' Nothing when the folder has no *.txt files, and LoadLanguageTable then returns
                ' an empty table.
                fileName = Directory.GetFiles(folder, "*.txt").OrderBy(Function(f) f).FirstOrDefault()
            End If
            table = LoadLanguageTable(fileName)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        SyncLock m_Language
            ' The new table replaces the old one as a whole under the lock.
            m_Language = table
        End SyncLock
    End Sub

    Private Shared Function LoadLanguageTable(ByVal FileName As String) As Dictionary(Of String, String)
        Dim table As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Try
            If FileName Is Nothing OrElse Not File.Exists(FileName) Then Return table
            Dim section As String = ""
            ' Language files are read in the system's default ANSI code page, not as UTF-8.
            For Each raw As String In File.ReadAllLines(FileName, Encoding.Default)
                Dim line As String = raw.TrimEnd(ChrW(13))
                ' A header must begin with "[" in the first column. Trailing spaces after "]" are
                ' allowed, and the section is kept with its brackets.
                If line.StartsWith("[") AndAlso line.TrimEnd.EndsWith("]") Then
                    section = line.Trim
                    ' Parsing stops at the signature so that the CRC line is never taken as a
                    ' text.
                    If section = "[SIGNATURE]" Then Exit For
                ElseIf section <> "" AndAlso line.IndexOf("="c) > 0 Then
                    Dim pos As Integer = line.IndexOf("="c)
                    ' Keys are trimmed but texts are not, and a later duplicate key overwrites an
                    ' earlier one. For example, "000006=Open\nfile" gives "Open", CRLF, "file".
                    table(LanguageKey(section, line.Substring(0, pos).Trim)) = line.Substring(pos + 1).Replace("\n", vbCrLf)
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Return table
    End Function

    ''' <summary>
    ''' Checks the signature of the language file in use: the line after "[SIGNATURE]" must be the
    ''' CRC32 of all text before it, as the menu "generate CRC" writes it. True when the file was
    ''' changed after signing, has no signature or cannot be read.
    ''' </summary>
    Public Shared Function CheckLanguageFile() As Boolean
        Try
            Dim fileName As String = Path.Combine(Path.Combine(Var.AppDirectory, "language"), Languagefile & ".txt")
            Dim text As String
            ' Honours a byte order mark, and otherwise reads in the default ANSI code page, as
            ' LoadLanguageTable does.
            Using reader As New StreamReader(fileName, Encoding.Default, True)
                text = reader.ReadToEnd()
            End Using
            ' The first "[SIGNATURE]" in the text counts. Everything before it is what was signed.
            Dim marker As Integer = text.IndexOf("[SIGNATURE]")
            If marker < 0 Then Return True
            ' lines(0) is the marker line itself and lines(1) holds the stored checksum.
            Dim lines() As String = text.Substring(marker).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
            If lines.Length < 2 Then Return True
            ' The check covers all text before the marker, including the line break just before
            ' it. A mismatch returns True, meaning the file was changed.
            Return lines(1).Trim <> Protocol.CRC32(text.Substring(0, marker))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return True
        End Try
    End Function

    Private Shared Function LanguageKey(ByVal Section As String, ByVal Key As String) As String
        ' For example, ("[HW4.Main]", " 000006") gives "[HW4.Main]|000006". The brackets stay part
        ' of the section, so callers must pass them, as LoadLanguageTable stores them.
        Return Section.Trim & "|" & Key.Trim
    End Function

#End Region

#Region "User events and checksums"

    ''' <summary>
    ''' Adds an event to the audit trail of the year, HW4USER_yyyy.evt in the user event folder,
    ''' while user supervision is on. A line holds user, time (5-second units since 1.1.2000),
    ''' event number (key of [Event.Messages]), text and a CRC32 that chains it to the line
    ''' before; frmEvent shows and checks the lines.
    ''' </summary>
    Public Sub WriteUserEvt(ByVal Time As Date, ByVal EventNumber As Integer, ByVal Text As String)
        ' Nothing is written while user supervision is off, and such events are lost.
        If Not StrHW4Set.bUserControl Then Return
        SyncLock m_Lock
            Try
                ' CompleteSettings makes this the INI folder when the INI left it empty.
                Dim folder As String = StrHW4Set.sDefaultPathSEventUserFile
                Directory.CreateDirectory(folder)
                Dim fileName As String = Path.Combine(folder, "HW4USER_" & Format(Time.Year, "0000") & ".evt")
                ' The CRC of the last line chains each new line to the one before it.
                Dim previous As String = LastEventCRC(fileName)
                If Not File.Exists(fileName) Then
                    ' The first event of a new year chains to the last line of the previous year's
                    ' file. With no such file the chain starts from "".
                    previous = LastEventCRC(Path.Combine(folder, "HW4USER_" & Format(Time.Year - 1, "0000") & ".evt"))
                    ' The header lines have fewer than five tab fields, so LastEventCRC passes
                    ' over them.
                    File.WriteAllText(fileName, "[#TITLE]" & vbCrLf & "HW4 " & Var.GetHW4Version() & vbCrLf & "[#2]" & vbCrLf, Encoding.Default)
                End If
                ' For example, 1.1.2000 00:01:03 is 63 seconds and gives 12. Integer division
                ' drops the remainder, so events within the same five seconds share a value.
                Dim units As Long = CLng(DateDiff(DateInterval.Second, #1/1/2000#, Time)) \ 5
                ' Tabs and line breaks in user and text are replaced by spaces so that every event
                ' stays one line of exactly five fields.
                Dim user As String = Clean(If(Var.sMeName, ""))
                Dim line As String = user & vbTab & units.ToString(Inv) & vbTab & EventNumber.ToString(Inv) & vbTab & Clean(If(Text, "")) & vbTab
                ' The CRC covers the previous CRC followed by this line, trailing tab included.
                ' Changing or removing any earlier line breaks every later check.
                File.AppendAllText(fileName, line & Protocol.CRC32(previous & line) & vbCrLf, Encoding.Default)
            Catch ex As Exception
                Var.Event_Logg(ex.Message, ex.StackTrace)
            End Try
        End SyncLock
    End Sub

    Private Shared Function Clean(ByVal Text As String) As String
        Return Text.Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function

    Private Shared Function LastEventCRC(ByVal FileName As String) As String
        If Not File.Exists(FileName) Then Return ""
        ' Searches from the end for the last line with at least five tab fields. Its fifth field
        ' is the CRC to chain to.
        For Each line As String In File.ReadAllLines(FileName, Encoding.Default).Reverse()
            Dim fields() As String = line.Split(ChrW(9))
            If fields.Length >= 5 Then Return fields(4)
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Marks the checksum that AddChkSum appends and TestChkSum searches for.
    ''' </summary>
    Private Const CHKSUM_MARK As String = "[#CS]"

    ''' <summary>
    ''' Appends a checksum (MD5 of the file as it is) to a protocol or data file and returns it.
    ''' Text files get a line "[#CS]checksum"; binary files (BinaryFile) get it after 21 bytes of
    ''' 255, as their signature blocks.
    ''' </summary>
    Public Function AddChkSum(ByVal FileName As String, ByVal BinaryFile As Boolean) As String
        Try
            Dim info As New FileInfo(FileName)
            If Not info.Exists Then Return ""
            Dim attributes As FileAttributes = info.Attributes
            ' Clears attributes such as read-only so that appending works. The original attributes
            ' are restored after writing.
            info.Attributes = FileAttributes.Normal
            ' The hash covers the file exactly as it was before the trailer, which TestChkSum
            ' recomputes over the same span.
            Dim sum As String = MD5Hex(File.ReadAllBytes(FileName), -1)
            Using stream As New FileStream(FileName, FileMode.Append, FileAccess.Write)
                Dim trailer As New List(Of Byte)
                ' Text files get CRLF then "[#CS]" with the hash and CRLF. Binary files get 21
                ' bytes of 255 before the same mark.
                If BinaryFile Then trailer.AddRange(Enumerable.Repeat(CByte(255), 21)) Else trailer.AddRange(Encoding.ASCII.GetBytes(vbCrLf))
                trailer.AddRange(Encoding.ASCII.GetBytes(CHKSUM_MARK & sum & vbCrLf))
                stream.Write(trailer.ToArray, 0, trailer.Count)
            End Using
            info.Attributes = attributes
            Return sum
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' True when the last checksum that AddChkSum appended still fits the file before it.
    ''' </summary>
    Public Function TestChkSum(ByVal FileName As String, ByVal BinaryFile As Boolean) As Boolean
        Try
            If Not File.Exists(FileName) Then Return False
            Dim data() As Byte = File.ReadAllBytes(FileName)
            Dim mark() As Byte = Encoding.ASCII.GetBytes(CHKSUM_MARK)
            Dim pos As Integer = -1
            ' Searches backwards so the last mark counts, which is the one a second AddChkSum
            ' would have appended. A file shorter than the mark skips the loop.
            For i As Integer = data.Length - mark.Length To 0 Step -1
                Dim found As Boolean = True
                For j As Integer = 0 To mark.Length - 1
                    If data(i + j) <> mark(j) Then found = False : Exit For
                Next
                If found Then pos = i : Exit For
            Next
            If pos < 0 Then Return False
            ' Everything after the mark, trimmed of the closing CRLF, is the stored hash.
            Dim stored As String = Encoding.ASCII.GetString(data, pos + mark.Length, data.Length - pos - mark.Length).Trim
            ' Leaves out the separator that AddChkSum put before the mark. For example, a 100-byte
            ' text file gets its mark at 102, so the first 100 bytes are hashed.
            Dim length As Integer = pos - If(BinaryFile, 21, 2)
            If length < 0 Then Return False
            ' Both sides come from MD5Hex as upper-case hex, so the case-sensitive comparison
            ' matches.
            Return stored = MD5Hex(data, length)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function

    Private Shared Function MD5Hex(ByVal Data() As Byte, ByVal Length As Integer) As String
        Using md5 As MD5 = MD5.Create()
            ' A negative Length hashes the whole array.
            Dim hash() As Byte = md5.ComputeHash(Data, 0, If(Length < 0, Data.Length, Length))
            ' "X2" gives two upper-case hex digits per byte, 32 characters in all for MD5.
            Return String.Concat(hash.Select(Function(b) b.ToString("X2")))
        End Using
    End Function

#End Region

#Region "INI text"

    Private Shared Function ParseIni(ByVal Lines() As String) As Dictionary(Of String, Dictionary(Of String, String))
        Dim result As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
        Dim current As Dictionary(Of String, String) = Nothing
        For Each raw As String In Lines
            ' Lines are trimmed, and blank lines and ";" comments are skipped.
            Dim line As String = raw.Trim
            If line = "" OrElse line.StartsWith(";") Then Continue For
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                ' A repeated section header adds its keys to the same dictionary instead of
                ' starting over.
                current = GetSection(result, line.Substring(1, line.Length - 2))
            ElseIf current IsNot Nothing AndAlso line.IndexOf("="c) > 0 Then
                Dim pos As Integer = line.IndexOf("="c)
                ' The value is everything after the first "=", untrimmed, so it may itself hold
                ' "=". A later duplicate key wins.
                current(line.Substring(0, pos).Trim) = line.Substring(pos + 1)
            End If
        Next
        Return result
    End Function

    Private Shared Function GetSection(ByVal Sections As Dictionary(Of String, Dictionary(Of String, String)), ByVal Name As String) As Dictionary(Of String, String)
        ' Creates a missing section, so callers get an empty dictionary instead of Nothing.
        ' Section names match ignoring case.
        If Not Sections.ContainsKey(Name) Then Sections(Name) = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Return Sections(Name)
    End Function

    Private Shared Sub WriteSection(ByVal Lines As List(Of String), ByVal Section As String, ByVal Key As String, ByVal Value As Object, ByVal DataType As Type)
        Lines.Add("")
        Lines.Add("[" & Section & "]")
        WriteValue(Lines, Key, Value, DataType, 0)
    End Sub

    Private Shared Function Escape(ByVal Text As String) As String
        ' The backslash is doubled first so that it cannot be mistaken for an escape. For example,
        ' "C:\new" becomes "C:\\new", and Unescape gives back "C:\new".
        Return If(Text, "").Replace("\", "\\").Replace(vbCr, "\r").Replace(vbLf, "\n")
    End Function

    Private Shared Function Unescape(ByVal Text As String) As String
        Dim sb As New StringBuilder
        Dim i As Integer = 0
        While i < Text.Length
            ' A lone backslash at the end has no following character and is kept as it is.
            If Text(i) = "\"c AndAlso i + 1 < Text.Length Then
                Select Case Text(i + 1)
                    Case "n"c : sb.Append(vbLf)
                    Case "r"c : sb.Append(vbCr)
                    ' Any other escaped character stands for itself, which turns "\\" back into
                    ' one backslash.
                    Case Else : sb.Append(Text(i + 1))
                End Select
                i += 2
            Else
                sb.Append(Text(i))
                i += 1
            End If
        End While
        Return sb.ToString
    End Function

    Private Shared Function IsSimple(ByVal T As Type) As Boolean
        ' These types are written as one key=value line. Everything else is split into members or
        ' elements.
        Return T.IsPrimitive OrElse T.IsEnum OrElse T Is GetType(String) OrElse T Is GetType(Date) _
            OrElse T Is GetType(TimeSpan) OrElse T Is GetType(Decimal) OrElse T Is GetType(Color)
    End Function

    Private Shared Function ToText(ByVal Value As Object) As String
        ' A colour is stored as its ARGB integer, for example pure red as -65536.
        If TypeOf Value Is Color Then Return CType(Value, Color).ToArgb.ToString(Inv)
        ' The round-trip "o" format keeps ticks and Kind, which FromText restores with
        ' RoundtripKind.
        If TypeOf Value Is Date Then Return CDate(Value).ToString("o", Inv)
        If TypeOf Value Is TimeSpan Then Return CType(Value, TimeSpan).ToString("c", Inv)
        ' An enum is stored by its member name, not its number.
        If TypeOf Value Is [Enum] Then Return Value.ToString
        ' Converts with the invariant culture, so 1.5 is written "1.5" whatever the regional
        ' decimal separator. Booleans become "True" or "False".
        Return Escape(Convert.ToString(Value, Inv))
    End Function

    Private Shared Function FromText(ByVal Text As String, ByVal T As Type) As Object
        If T Is GetType(String) Then Return Unescape(Text)
        If T Is GetType(Color) Then Return Color.FromArgb(Integer.Parse(Text, Inv))
        If T Is GetType(Date) Then Return Date.Parse(Text, Inv, DateTimeStyles.RoundtripKind)
        If T Is GetType(TimeSpan) Then Return TimeSpan.Parse(Text, Inv)
        ' Parse ignores case and also accepts a plain number such as "2".
        If T.IsEnum Then Return [Enum].Parse(T, Text, True)
        If T Is GetType(Boolean) AndAlso (Text = "0" OrElse Text = "1") Then Return Text = "1"
        ' Numbers parse with the invariant culture. Text that does not convert throws, and
        ' ReadValue then keeps the current value.
        Return Convert.ChangeType(Text, T, Inv)
    End Function

    Private Shared Function IsList(ByVal T As Type) As Boolean
        ' Only List(Of T) is handled as a collection. Other generic collections fall through to
        ' CanCreate.
        Return T.IsGenericType AndAlso T.GetGenericTypeDefinition Is GetType(List(Of ))
    End Function

    ''' <summary>
    ''' Fields and read/write properties that are kept: public, not XmlIgnore, not indexed.
    ''' </summary>
    Private Shared Function Members(ByVal T As Type) As List(Of MemberInfo)
        Dim result As New List(Of MemberInfo)
        ' Public instance fields only, so shared fields are never written. ReadOnly fields are
        ' left out because ReadValue could not set them.
        For Each f As FieldInfo In T.GetFields(BindingFlags.Public Or BindingFlags.Instance)
            If Not f.IsInitOnly AndAlso Not f.IsDefined(GetType(XmlIgnoreAttribute), True) Then result.Add(f)
        Next
        For Each p As PropertyInfo In T.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
            ' Indexed properties are left out because GetMember and SetMember pass no index
            ' arguments.
            If p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters.Length = 0 _
               AndAlso Not p.IsDefined(GetType(XmlIgnoreAttribute), True) Then result.Add(p)
        Next
        Return result
    End Function

    Private Shared Function MemberType(ByVal M As MemberInfo) As Type
        If TypeOf M Is FieldInfo Then Return CType(M, FieldInfo).FieldType
        Return CType(M, PropertyInfo).PropertyType
    End Function

    Private Shared Function GetMember(ByVal M As MemberInfo, ByVal Obj As Object) As Object
        If TypeOf M Is FieldInfo Then Return CType(M, FieldInfo).GetValue(Obj)
        Return CType(M, PropertyInfo).GetValue(Obj, Nothing)
    End Function

    Private Shared Sub SetMember(ByVal M As MemberInfo, ByVal Obj As Object, ByVal Value As Object)
        If TypeOf M Is FieldInfo Then
            CType(M, FieldInfo).SetValue(Obj, Value)
        Else
            CType(M, PropertyInfo).SetValue(Obj, Value, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' SetMember for a boxed structure. The box is typed ValueType, because Visual Basic passes a
    ''' copy of a boxed structure held as Object, and the change would be lost.
    ''' </summary>
    Private Shared Sub SetMemberOfBox(ByVal M As MemberInfo, ByVal Box As ValueType, ByVal Value As Object)
        If TypeOf M Is FieldInfo Then
            CType(M, FieldInfo).SetValue(Box, Value)
        Else
            CType(M, PropertyInfo).SetValue(Box, Value, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' A structure, or a class that can be made anew.
    ''' </summary>
    Private Shared Function CanCreate(ByVal T As Type) As Boolean
        ' Structures can always be filled. Classes need a public parameterless constructor,
        ' because ReadValue creates missing instances with Activator.CreateInstance.
        Return T.IsValueType OrElse (T.IsClass AndAlso Not T.IsAbstract AndAlso T.GetConstructor(Type.EmptyTypes) IsNot Nothing _
                                     AndAlso Not GetType([Delegate]).IsAssignableFrom(T))
    End Function

    Private Shared Function JoinKey(ByVal Prefix As String, ByVal Name As String) As String
        ' For example, ("Unit(2)", "sUnitsName") gives "Unit(2).sUnitsName", and with an empty
        ' prefix just "sUnitsName".
        Return If(Prefix = "", Name, Prefix & "." & Name)
    End Function

    Private Shared Sub WriteValue(ByVal Lines As List(Of String), ByVal Key As String, ByVal Value As Object, ByVal T As Type, ByVal Depth As Integer)
        ' A Nothing value writes no key, so on reading that member keeps its default. The depth
        ' limit ends the recursion on self-referencing objects.
        If Value Is Nothing OrElse Depth > 8 Then Return
        If IsSimple(T) Then
            Lines.Add(Key & "=" & ToText(Value))
        ElseIf T.IsArray OrElse IsList(T) Then
            Dim items As IList = CType(Value, IList)
            Dim elementType As Type = If(T.IsArray, T.GetElementType, T.GetGenericArguments(0))
            ' The ".Count" key comes first because ReadValue needs it before it reads any element.
            Lines.Add(Key & ".Count=" & items.Count.ToString(Inv))
            For i As Integer = 0 To items.Count - 1
                ' A Nothing element writes no keys but is still counted, so reading gives back an
                ' element at that index.
                WriteValue(Lines, Key & "(" & i.ToString(Inv) & ")", items(i), elementType, Depth + 1)
            Next
        ElseIf CanCreate(T) Then
            For Each m As MemberInfo In Members(T)
                ' A failing member is logged and skipped, so one bad getter does not stop the rest
                ' of the section.
                Try
                    WriteValue(Lines, JoinKey(Key, m.Name), GetMember(m, Value), MemberType(m), Depth + 1)
                Catch ex As Exception
                    Var.Event_Logg(ex.Message, ex.StackTrace)
                End Try
            Next
        End If
    End Sub

    Private Shared Function HasKeys(ByVal Section As Dictionary(Of String, String), ByVal Prefix As String) As Boolean
        ' With no prefix, any key in the section counts.
        If Prefix = "" Then Return Section.Count > 0
        For Each k As String In Section.Keys
            ' The "." after the prefix keeps "Unit(1)" from matching keys of "Unit(10)".
            If k.StartsWith(Prefix & ".", StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Value of Key read from Section; Current where the section holds nothing for it.
    ''' </summary>
    Private Shared Function ReadValue(ByVal Section As Dictionary(Of String, String), ByVal Key As String, ByVal T As Type, ByVal Current As Object) As Object
        Dim text As String = Nothing
        If IsSimple(T) Then
            If Section.TryGetValue(Key, text) Then
                Try
                    Return FromText(text, T)
                Catch ex As Exception
                    ' An unparsable value is dropped silently and the current or default value
                    ' stays.
                    Return Current
                End Try
            End If
            Return Current
        ElseIf T.IsArray OrElse IsList(T) Then
            ' Without a ".Count" key the whole current collection is kept, even if element keys
            ' exist.
            If Not Section.TryGetValue(Key & ".Count", text) Then Return Current
            Dim count As Integer = CInt(Var.RoVal(text))
            Dim elementType As Type = If(T.IsArray, T.GetElementType, T.GetGenericArguments(0))
            Dim old As IList = CType(Current, IList)
            Dim items As IList
            ' The new collection has exactly count elements. A smaller count drops the elements
            ' beyond it.
            If T.IsArray Then items = Array.CreateInstance(elementType, count) Else items = CType(Activator.CreateInstance(T), IList)
            For i As Integer = 0 To count - 1
                Dim item As Object = Nothing
                ' The old element is the starting point, so an element whose keys are partly
                ' missing keeps its other values.
                If old IsNot Nothing AndAlso i < old.Count Then item = old(i)
                ' Value-type elements start from an empty instance. Class elements stay Nothing
                ' unless the branch below finds keys for them.
                If item Is Nothing AndAlso elementType.IsValueType Then item = Activator.CreateInstance(elementType)
                item = ReadValue(Section, Key & "(" & i.ToString(Inv) & ")", elementType, item)
                If T.IsArray Then items(i) = item Else items.Add(item)
            Next
            Return items
        ElseIf CanCreate(T) AndAlso HasKeys(Section, Key) Then
            If T.IsValueType Then
                ' The members are set on this box, which is returned, so callers must assign the
                ' result to get the change.
                Dim box As ValueType = CType(If(Current, Activator.CreateInstance(T)), ValueType)
                For Each m As MemberInfo In Members(T)
                    Try
                        ' Each member is read with its current value as the default, recursing
                        ' into nested structures and collections.
                        SetMemberOfBox(m, box, ReadValue(Section, JoinKey(Key, m.Name), MemberType(m), GetMember(m, box)))
                    Catch ex As Exception
                        Var.Event_Logg(ex.Message, ex.StackTrace)
                    End Try
                Next
                Return box
            End If
            Dim obj As Object = Current
            ' A class instance passed as Current is changed in place, so the caller's object
            ' already holds the new values.
            If obj Is Nothing Then obj = Activator.CreateInstance(T)
            For Each m As MemberInfo In Members(T)
                Try
                    SetMember(m, obj, ReadValue(Section, JoinKey(Key, m.Name), MemberType(m), GetMember(m, obj)))
                Catch ex As Exception
                    Var.Event_Logg(ex.Message, ex.StackTrace)
                End Try
            Next
            Return obj
        End If
        Return Current
    End Function

    ''' <summary>
    ''' Sets the string fields and properties of Obj that are Nothing to "" and returns Obj (a
    ''' structure comes back as a changed copy).
    ''' </summary>
    Private Shared Function FillEmptyStrings(ByVal Obj As Object) As Object
        If Obj Is Nothing Then Return Nothing
        ' For a structure, Obj is already a box, and the members are changed in that box, which is
        ' returned.
        Dim box As ValueType = TryCast(Obj, ValueType)
        For Each m As MemberInfo In Members(Obj.GetType)
            ' Covers only the members of Obj itself. Strings inside nested structures, arrays or
            ' objects stay Nothing.
            If MemberType(m) Is GetType(String) AndAlso GetMember(m, Obj) Is Nothing Then
                If box IsNot Nothing Then SetMemberOfBox(m, box, "") Else SetMember(m, Obj, "")
            End If
        Next
        ' A structure has to be returned, because the caller holds only a copy of the value.
        If box IsNot Nothing Then Return box
        Return Obj
    End Function

#End Region

End Class

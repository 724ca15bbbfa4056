Imports System.IO
Imports System.Globalization
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Program-wide state of HW4: the INI object, the per-unit live data, the logged-in user with
''' his rights, the error log and small helpers that the screens share.
''' </summary>
Public Module Var

#Region "Types"

    ''' <summary>
    ''' Tag of every node in the device tree: which view or dialog the node opens and for which
    ''' unit (iMemPos is the index in IniFile.StrUnit and StrMyUnitDB).
    ''' </summary>
    Public Class MyNewChild
        Public FormTypeName As String
        Public ObenUserControl As Boolean
        Public NameUserControl As String
        Public iMemPos As Integer
        Public ProbeNumber As Integer
        Public GroupID As Integer
        Public iCount As Integer

        Public Sub New(ByVal FormType As Type, ByVal IsUserControl As Boolean, ByVal UserControlName As String, ByVal MemPos As Integer, ByVal Probe As Integer, ByVal Group As Integer)
            FormTypeName = FormType.FullName
            ObenUserControl = IsUserControl
            NameUserControl = UserControlName
            iMemPos = MemPos
            ProbeNumber = Probe
            GroupID = Group
        End Sub
    End Class

    ''' <summary>
    ''' Alarm limits of one probe as read from the device (three levels).
    ''' </summary>
    Public Structure tsProbeAlarmSettings
        Dim SerialNumber As String
        Dim IsAnalogProbe As Boolean
        Dim Low1 As Single
        Dim High1 As Single
        Dim Hysterese1 As Single
        Dim Enable1 As Boolean
        Dim Low2 As Single
        Dim High2 As Single
        Dim Hysterese2 As Single
        Dim Enable2 As Boolean
        Dim Low3 As Single
        Dim High3 As Single
        Dim Hysterese3 As Single
        Dim Enable3 As Boolean
    End Structure

    ''' <summary>
    ''' One switched alarm (logic input or relay): enabled and its trigger value.
    ''' </summary>
    Public Structure tsValueAlarmSettings
        Dim Enable As Boolean
        Dim Value As Integer
    End Structure

    ''' <summary>
    ''' The formula alarm of a unit.
    ''' </summary>
    Public Structure tsFormulaAlarmSettings
        Dim Low As Single
        Dim High As Single
        Dim Enable As Boolean
    End Structure

    ''' <summary>
    ''' Live data of one unit: the last measurement, the alarm limits read from the device and the
    ''' values recorded while monitoring (one entry per record time in MyDatumZeit, OLE dates).
    ''' </summary>
    Public Structure StrUnitDB
        Dim MyData As Command.tsMeasurement
        Dim MySerieNummer As String
        Dim LastMeasure As Date
        Dim mySelectedProbOnlineEdit As Integer
        Dim AlarmSettings() As tsProbeAlarmSettings
        Dim LogicAlarmSettings() As tsValueAlarmSettings
        Dim RelaisAlarmSettings() As tsValueAlarmSettings
        Dim FormulaAlarmSettings As tsFormulaAlarmSettings
        Dim MyDatumZeit As List(Of Double)
        Dim MyF1MW1 As List(Of Single)
        Dim MyF1MW2 As List(Of Single)
        Dim MyF1Calc As List(Of Single)
        Dim MyF2MW1 As List(Of Single)
        Dim MyF2MW2 As List(Of Single)
        Dim MyF2Calc As List(Of Single)
        Dim MyF3MW1 As List(Of Single)
        Dim MyF3MW2 As List(Of Single)
        Dim MyF3Calc As List(Of Single)
        Dim MyF4MW1 As List(Of Single)
        Dim MyF4MW2 As List(Of Single)
        Dim MyF4Calc As List(Of Single)
        Dim MyF5MW1 As List(Of Single)
        Dim MyF5MW2 As List(Of Single)
        Dim MyF5Calc As List(Of Single)
        Dim MyF6MW1 As List(Of Single)
        Dim MyF6MW2 As List(Of Single)
        Dim MyF6Calc As List(Of Single)
        Dim MyF7MW1 As List(Of Single)
        Dim MyF7MW2 As List(Of Single)
        Dim MyF7Calc As List(Of Single)
        Dim MyF8D1 As List(Of Single)
        Dim MyF8D2 As List(Of Single)
        Dim MyF9Formula As List(Of Single)
        Dim Relais1 As List(Of SByte)
        Dim Relais2 As List(Of SByte)
        Dim Relais3 As List(Of SByte)
        Dim Relais4 As List(Of SByte)
        Dim Relais5 As List(Of SByte)
        Dim Relais6 As List(Of SByte)
        Dim Battery As List(Of Single)
        Dim Signal As List(Of Single)
    End Structure

    ''' <summary>
    ''' Selection in the device tree. iMem is the unit index of the selected node; iNet is 1 for
    ''' a unit view and 2 for a group view. Setting SelNode to the node that was set less than a
    ''' second before sets bOK, so that the caller skips a repeated selection.
    ''' </summary>
    Public Class tsTreeSelection
        Public iMem As Integer
        Public iNet As Integer
        Public bOK As Boolean
        Private m_SelNode As TreeNode
        Private m_SelTime As Date

        Public Property SelNode() As TreeNode
            Get
                Return m_SelNode
            End Get
            Set(ByVal value As TreeNode)
                bOK = value IsNot Nothing AndAlso value Is m_SelNode AndAlso (Now - m_SelTime).TotalSeconds < 1
                m_SelNode = value
                m_SelTime = Now
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The last exception logged while system supervision is on; frmMain hands it to the alarm
    ''' and the OPC server and clears Status.
    ''' </summary>
    Public Structure tsExceptionData
        Dim Status As Boolean
        Dim Status_AlarmCard As Integer
        Dim Message As String
        Dim StackTrace As String
    End Structure

    ''' <summary>
    ''' The OPC server runs when the INI option bOpcMode is set.
    ''' </summary>
    Public Class tsOPCSwitch
        Public ReadOnly Property Enabled() As Boolean
            Get
                Return IniFile.StrHW4Set.bOpcMode
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Rights of a user; the value is the position of the flag in the user's right string
    ''' (position 0 is the administrator flag).
    ''' </summary>
    Public Enum eUserRights
        AddDeleteDevice = 1
        OpenOptions = 2
        OnlineLogging = 3
        OPC = 4
        WriteToDevice = 5
        Adjust = 6
        CancelAlarm = 7
        DownloadData = 8
        DeleteLoggFiles = 9
        CloseHW4 = 10
    End Enum

    Public Enum eAWETrend
        None
        Up
        Down
        Constant
        Unchanged
    End Enum

    ' Numbers of the user events, the keys of [Event.Messages] in the language file.
    Public Enum eUserEvent
        ConfigFileCreate = 264
        ConfigCheckSum = 266
        Write_DeviceOpt = 267
        Write_AdressOpt = 273
        Write_LanguageOpt = 277
    End Enum

    Public Enum eUserEventType
        strTyp_DeviceInfo = 267
        TIMECHANGE = 271
        strTyp_PropertiesChanged = 273
        SOFTWAREUPDATE = 344
    End Enum

    Public Enum eUserEvents
        Protokoll = 264
        Protokoll_saved = 264
        Protokoll_File_Chksum = 266
        UnitSetupOffsetERR = 269
        UnitSetupOffsetOK = 270
        UnitRestoreFactoryCalibrationSuccess = 335
    End Enum

    Public Enum eUserEvt
        PropertiesChange = 267
        OWUV = 344
    End Enum

    Public Enum SystemEvent
        erstelle_Protocol = 264
        protocol_md5 = 266
        program_Address = 273
        write_language = 277
    End Enum

#End Region

#Region "Globals"

    Public INI As IniFile
    Public StrMyUnitDB() As StrUnitDB = New StrUnitDB(0) {}
    Public StrTrv_ As New tsTreeSelection
    Public sExceptionData As tsExceptionData
    Public OPCSwitch As New tsOPCSwitch
    Public MyOPC As frmOPC

    ''' <summary>Folder of HW4.exe (language, picture and tools folders lie below it).</summary>
    Public AppDirectory As String = Application.StartupPath
    ''' <summary>Install folder handed to the update tool.</summary>
    Public MyFolder As String = Application.StartupPath
    ''' <summary>Folder of HW4.INI; set by IniFile.</summary>
    Public CurrentDirectory As String = Application.StartupPath
    Public strDirectoryUnit As String = ""

    Public ComportIsUsed As Boolean
    Public LastFocusTreeView As Boolean
    Public refeshTreeView As Boolean
    Public SettingHasChanged As Boolean
    ''' <summary>True while no language has been chosen yet; the start dialog then asks for one.</summary>
    Public firstStart As Boolean
    ''' <summary>True when HW4.INI was not yet in its folder at the start (first start after installing).</summary>
    Public NewInstall As Boolean
    ''' <summary>True once the licence check of the start dialog has passed.</summary>
    Public IDOK As Boolean
    Public ValidatedTXT As String = ""
    ''' <summary>
    ''' Encoding.Default with no preamble, for the text header of a LOG file, which OpenBinaryFile
    ''' reads only when it begins with "[#". Windows' ANSI code page has none; under Mono the default
    ''' is UTF-8, whose StreamWriter would write a BOM first.
    ''' </summary>
    Public ReadOnly LogEncoding As Encoding = If(Encoding.Default.CodePage = 65001, New UTF8Encoding(False), Encoding.Default)

    ' The current user. sMeName stays Nothing while nobody has logged in.
    Public sMeName As String
    Public sMeDescript As String
    Public sUserID As String
    Public sUserright As String = ""
    Public bAdministrator As String = "False"
    Public Administrator As Boolean
    Public UserOK As Boolean
    Public PwOK As Boolean

    Public Event UserRightChanged(ByVal sender As Object, ByVal e As EventArgs)

    Private ReadOnly LogLock As New Object

#End Region

#Region "Error log"

    ''' <summary>
    ''' Appends an error with its stack trace to HW4_Error.log in the HW4 event folder (the
    ''' program folder while none is set). With system supervision on (bHW4LogControl) the error
    ''' is also kept in sExceptionData for the alarm.
    ''' </summary>
    Public Sub Event_Logg(ByVal Message As String, ByVal StackTrace As String)
        Try
            Dim folder As String = AppDirectory
            If IniFile.StrHW4Set IsNot Nothing AndAlso Not String.IsNullOrEmpty(IniFile.StrHW4Set.sDefaultPathSEventHW4File) _
               AndAlso Directory.Exists(IniFile.StrHW4Set.sDefaultPathSEventHW4File) Then
                folder = IniFile.StrHW4Set.sDefaultPathSEventHW4File
            End If
            SyncLock LogLock
                Using w As New StreamWriter(Path.Combine(folder, "HW4_Error.log"), True, Encoding.Default)
                    w.WriteLine(Format(Now, "yyyy-MM-dd HH:mm:ss") & vbTab & Message)
                    If Not String.IsNullOrEmpty(StackTrace) Then w.WriteLine(StackTrace)
                End Using
                If IniFile.StrHW4Set IsNot Nothing AndAlso IniFile.StrHW4Set.bHW4LogControl Then
                    sExceptionData.Message = Message
                    sExceptionData.StackTrace = StackTrace
                    sExceptionData.Status = True
                End If
            End SyncLock
        Catch
            ' the error log itself cannot be written: nothing more can be done
        End Try
    End Sub

    Public Sub Event_Logg(ByVal ex As Exception)
        If ex IsNot Nothing Then Event_Logg(ex.Message, ex.StackTrace)
    End Sub

    ''' <summary>
    ''' Writes a trace line when the INI option Debug is set.
    ''' </summary>
    Public Sub AddDebugMessage(ByVal Message As String, ByVal Level As Integer)
        If IniFile.StrHW4Set IsNot Nothing AndAlso IniFile.StrHW4Set.Debug Then
            Trace.WriteLine(String.Format("{0:HH:mm:ss.fff} [{1}] {2}", Now, Level, Message))
        End If
    End Sub

#End Region

#Region "Numbers"

    ''' <summary>
    ''' Number from text whatever the decimal separator of the PC: "1,5" and "1.5" both give
    ''' 1.5. Text that is no number gives its leading number as Val does (0 for none).
    ''' </summary>
    Public Function RoVal(ByVal Text As Object) As Single
        If Text Is Nothing OrElse IsDBNull(Text) Then Return 0
        If TypeOf Text Is Double OrElse TypeOf Text Is Single OrElse TypeOf Text Is Integer OrElse TypeOf Text Is Decimal Then Return CSng(Text)
        Dim s As String = CStr(Text).Trim.Replace(","c, "."c)
        Dim d As Double
        If Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return CSng(d)
        Return CSng(Val(RegularExpressions.Regex.Match(s, "^[-+]?[0-9.]*").Value))
    End Function

    ''' <summary>
    ''' As RoVal, but a text that is no number (e.g. "---") gives Single.NaN.
    ''' </summary>
    Public Function RoVal2(ByVal Text As String) As Single
        If Text Is Nothing Then Return Single.NaN
        Dim d As Double
        If Double.TryParse(Text.Trim.Replace(","c, "."c), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return CSng(d)
        Return Single.NaN
    End Function

#End Region

#Region "Program and devices"

    Public Function GetHW4Version() As String
        Return My.Application.Info.Version.ToString(3)
    End Function

    ''' <summary>
    ''' True for the unit codes and types that HW4 has a driver for.
    ''' </summary>
    Public Function DeviceIsSupported(ByVal ID As String, ByVal Type As Integer) As Boolean
        Return DeviceSettings.GetDeviceDriverName(ID, Type) <> ""
    End Function

    ''' <summary>
    ''' Name shown for a unit whose own name cannot be read: the name of its driver and its type
    ''' number, e.g. "HP23 (80)".
    ''' </summary>
    Public Function GetDefaultDeviceName(ByVal ID As String, ByVal Type As Integer) As String
        Dim name As String = DeviceSettings.GetDeviceDriverName(ID, Type)
        If name = "" Then name = ID
        Return String.Format("{0} ({1})", name, Type)
    End Function

    ''' <summary>
    ''' The validated edition (licence ID 12) counts as validated only with a checked licence
    ''' and with user supervision (audit trail) switched on.
    ''' </summary>
    Public Function HW4IsValidated() As Boolean
        Return IniFile.StrLiscense.ByLiscenseID = 12 AndAlso IDOK AndAlso IniFile.StrHW4Set.bUserControl
    End Function

#End Region

#Region "Licence"

    ''' <summary>
    ''' Checks a licence ID with serial number (strID) against its key. The key scheme is not part
    ''' of this code, so no key is accepted here: the check always fails and HW4 asks for a
    ''' licence (frmHW4_ID).
    ''' </summary>
    Public Function Generate_HW4Code(ByVal strID As String, ByVal strKey As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Makes the trial key of a start date for a trial ID. The key scheme is not part of this
    ''' code, so no key is made: the result is always empty.
    ''' </summary>
    Public Function Generate_HW4TrialCode(ByVal strDate As String, ByVal strID As String) As String
        Return ""
    End Function

#End Region

#Region "Users"

    ''' <summary>
    ''' True when the current user holds the right. The right string holds "1" for a granted
    ''' right; the flag for closing HW4 is inverted ("0" or missing allows it).
    ''' </summary>
    Public Function meRight(ByVal Right As eUserRights) As Boolean
        Dim flag As String = Mid(If(sUserright, ""), CInt(Right) + 1, 1)
        If Right = eUserRights.CloseHW4 Then Return flag <> "1"
        Return flag = "1"
    End Function

    ''' <summary>
    ''' Stored code of a password: SHA-256 as hex. Salted codes also cover the user's index, so
    ''' two users with one password get different codes.
    ''' </summary>
    Public Function CalcPasswordHash(ByVal UserIndex As Integer, ByVal Password As String, ByVal Salted As Boolean) As String
        Dim text As String = If(Password, "")
        If Salted Then text = "HW4:" & UserIndex.ToString(CultureInfo.InvariantCulture) & ":" & text
        Using sha As SHA256 = SHA256.Create()
            Dim hash() As Byte = sha.ComputeHash(Encoding.UTF8.GetBytes(text))
            Dim sb As New StringBuilder
            For Each b As Byte In hash
                sb.Append(b.ToString("x2"))
            Next
            Return sb.ToString()
        End Using
    End Function

    ''' <summary>
    ''' True when the password fits the stored code of user UserIndex. Deleted ("0") and disabled
    ''' ("-1") users have no password.
    ''' </summary>
    Public Function CheckPassword(ByVal UserIndex As Integer, ByVal Password As String) As Boolean
        If IniFile.StrUser Is Nothing OrElse UserIndex < 0 OrElse UserIndex > UBound(IniFile.StrUser) Then Return False
        Dim code As String = IniFile.StrUser(UserIndex).lCode
        If String.IsNullOrEmpty(code) OrElse code.Length <= 2 Then Return False
        If IniFile.StrUser(UserIndex).bUseActiveDir Then
            Try
                Return CheckDomainPassword(IniFile.StrUser(UserIndex).sName, Password)
            Catch ex As Exception
                Event_Logg(ex.Message, ex.StackTrace)
                Return False
            End Try
        End If
        Return code = CalcPasswordHash(UserIndex, Password, True) OrElse code = CalcPasswordHash(UserIndex, Password, False)
    End Function

    ''' <summary>
    ''' A user with Active Directory log-in has the password of his domain account (his stored code
    ''' only marks him so): it is checked by binding to the domain's directory with name and password.
    ''' </summary>
    Private Function CheckDomainPassword(ByVal Name As String, ByVal Password As String) As Boolean
        If String.IsNullOrEmpty(Password) Then Return False
        Try
            Using entry As New System.DirectoryServices.DirectoryEntry("LDAP://" & Environment.UserDomainName, Name, Password)
                Return entry.NativeObject IsNot Nothing
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True while nobody is logged in: no user name, or the "no user" text that frmMain's Load
    ''' puts in its place.
    ''' </summary>
    Public Function NobodyLoggedIn() As Boolean
        Return String.IsNullOrEmpty(sMeName) OrElse sMeName = INI.ReadLanguageFile("[Event.Messages]", "000265")
    End Function

    ''' <summary>
    ''' True when at least one user account (from index 2) has a password.
    ''' </summary>
    Public Function UsersWithPassword() As Boolean
        If IniFile.StrUser Is Nothing Then Return False
        For i As Integer = 2 To UBound(IniFile.StrUser)
            If IniFile.StrUser(i).lCode IsNot Nothing AndAlso IniFile.StrUser(i).lCode.Length > 2 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Log-in. With user accounts that have passwords the password dialog asks for name and
    ''' password (at the start not for an automatic start, "autorun"); ChangeUser asks always.
    ''' Three wrong passwords end HW4 unless the option allows to go on; a cancelled log-in leaves
    ''' nobody logged in. Without such accounts nobody logs in. The rights are then handed on by UserRightChanged.
    ''' </summary>
    Public Sub CheckCode(ByVal ChangeUser As Boolean)
        Try
            If UsersWithPassword() AndAlso (ChangeUser OrElse sMeName <> "autorun") Then
                Using dlg As New frmCheckKey
                    If dlg.ShowDialog() <> DialogResult.OK Then
                        UserOK = False
                        ' nobody logged in: an empty name (not Nothing) gets no rights at the start
                        If sMeName Is Nothing Then sMeName = ""
                        If dlg.Logging >= 3 AndAlso Not IniFile.StrHW4Set.DisableExitAfterWrongLogin Then
                            INI.UpdateHW4RunningStatus(False)
                            End
                        End If
                    End If
                End Using
            End If
            RaiseEvent UserRightChanged(Nothing, EventArgs.Empty)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

End Module

#Region "Imports"

Imports IxlaVia

Imports JaldaTro
#End Region

''' <summary>
''' In this class are the functions that are called from OPC client.
''' </summary>
''' <remarks></remarks>
Public Class frmOPC

#Region "Enum"

#Region "OPC Alert"
    ''' <summary>
    ''' Each value selects one of the three global alert tags that SecurityTags creates.
    ''' UpdateHW4Error maps Record to HW4Global.Alert.HW4Save, Exception to HW4Exception and Aviable
    ''' to HW4Monitoring.
    ''' </summary>
    Public Enum eHW4OPCError
        Record
        Exception
        Aviable
    End Enum
#End Region

#Region "OPC Tags"
    ''' <summary>
    ''' Result codes returned by the tag create, update and remove functions. Success is the first
    ''' member, value 0, so it is also the default. A function that never assigns its result
    ''' therefore reports Success, as TestRegServer does when the command line holds neither switch.
    ''' </summary>
    Public Enum eOPC
        Success
        NotConnect
        Update_Error
        Create_Error
        Remove_Error
        NoUserName
        MoreThanOne
    End Enum
#End Region

#Region "OPC File"
    ''' <summary>
    ''' These ordinals are written into each device's File.Status tag, so clients read the numbers:
    ''' NotStarted 0, DwnldError 1, FileNotFound 2, PathNotExists 3, Busy 4, ReadFileInfo 5,
    ''' FalseUser 6, Success 7. WriteTags compares the status with the literal 4 and FileDownLoad
    ''' writes the literal 2, so reordering members changes what those checks mean.
    ''' </summary>
    Public Enum eOPCDwnld
        NotStarted
        DwnldError
        FileNotFound
        PathNotExists
        Busy
        ReadFileInfo
        FalseUser
        Success
    End Enum
#End Region

#End Region

#Region "Declaration - Comport, OPC - Class"
    ''' <summary>
    ''' Tag collection of the server. The public entry points reload it from SlikServer1.SLIKTags.
    ''' The Group*, Add* and RemoveRelais/RemoveProbe helpers use it as their caller left it, so
    ''' they only work after CreateTags, CreateSecurity or RemoveGroupMeasurement has loaded it.
    ''' </summary>
    Private MyTags As NDI.SLIKDA.Interop.ISLIKTags
    ''' <summary>
    ''' Holds one download request across calls. WriteTags fills SNRDwnld and File from a client
    ''' write, and ExtractData splits File into file name, path, convert flag and user. DwnldFile
    ''' reads Path and extends it. FileDownLoad clears SNR, File and Path when the request ends.
    ''' </summary>
    Private tsFileDwnld As tsChoosenFile
    ''' <summary>
    ''' Outcome of the last DwnldFile run. FileDownLoad clears the ExitDwnld flag before starting.
    ''' It publishes Status to the client only when DwnldFile has set ExitDwnld to True.
    ''' </summary>
    Private ExitDwnld As tsExit
    ''' <summary>
    ''' Alarm configuration passed to the constructor. GetActiveAlarmLevel queries it for the user
    ''' alarm levels and the device measure alarm of a unit's alarm schema.
    ''' </summary>
    Private Alarm As Alarm

#End Region

#Region "New"
    ''' <summary>
    ''' Write DCOM properties in SlikMe register.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal pAlarm As Alarm)
        'DCOM OPC Description
        InitializeComponent()
        ' InitializeComponent must run first because it creates SlikServer1. RegisterServer and
        ' UnregisterServer use these identity values, so changing any of them makes the server
        ' register as a different COM object for OPC clients.
        SlikServer1.AppID = "{508D57CD-DA57-415B-80FF-7BA51E3B3DA0}"
        SlikServer1.CLSID = "{679B1792-A43A-4D92-8A16-D855D7A2C390}"
        SlikServer1.AppName = "BRASATRA HW4"
        SlikServer1.Description = "BRASATRA HW4 incl. OPC"
        SlikServer1.VendorName = "BRASATRA AG"
        SlikServer1.ProgID = "BRASATRA.HW4.1"

        Me.Alarm = pAlarm
    End Sub
#End Region

#Region "StartOPCSetup"
    ''' <summary>
    ''' Start if OPC tools are not avaible OPC setup with info message and question to install
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function StartOPCSetup() As Boolean

        Try

            ' The Yes answer runs the installer and then completes the server component's
            ' initialisation. The No answer shows an information box, and End stops the whole
            ' process at once, so nothing after it runs.
            If MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000412") & vbCr & Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000413") & vbCr & Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000414"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                OPCSetup()
            Else
                MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000415") & vbCr & Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000416"), MsgBoxStyle.Information)
                End
            End If
            ' Completes the ISupportInitialize sequence of the server component. Only the Yes path
            ' reaches it, since the No path has ended the process.
            CType(SlikServer1, System.ComponentModel.ISupportInitialize).EndInit()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function
#End Region

#Region "SaveOPCTools"
    ''' <summary>
    ''' Keeps the state of the OPC tools, a false input checks the tools and resets the state.
    ''' </summary>
    ''' <param name="InputState"></param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Private Function SaveOPCTools(ByVal InputState As Boolean) As Boolean
        ' Static keeps ToolsState for the life of the form. It starts True, and once any call
        ' passes False it stays False for every later call. The result of CheckOPCTools is
        ' discarded and does not feed ToolsState.
        Static ToolsState As Boolean = True

        If Not InputState Then
            CheckOPCTools()
            ToolsState = False
        End If

        Return ToolsState
    End Function
#End Region

#Region "CheckOPCTools"
    ''' <summary>
    ''' Check if Opc tools are installed 
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Shared Function CheckOPCTools() As Boolean
        Dim System32 As String
        Dim CommonProgramFiles As String
        Try

            ' WINDIR gives the Windows folder. The enum member name "CommonProgramFiles" is used
            ' as the environment variable name, which Windows defines, so the second path resolves
            ' to a library folder below the common program files directory. If WINDIR is not set,
            ' ToString on Nothing throws, and the catch returns False.
            System32 = System.Environment.GetEnvironmentVariable("WINDIR").ToString & "\system32\"
            CommonProgramFiles = System.Environment.GetEnvironmentVariable(Environment.SpecialFolder.CommonProgramFiles.ToString) & "\Software Toolbox\SLIK-DA5\"

            ' Starts True, and any missing file sets it False. All seven checks still run, so the
            ' result is True only when every file exists; if, for example, only Opcproxy.dll is
            ' absent, the result is False.
            CheckOPCTools = True

            If Not System.IO.File.Exists(System32 & "Opccomn_ps.dll") Then
                CheckOPCTools = False
            End If

            If Not System.IO.File.Exists(System32 & "Opcproxy.dll") Then
                CheckOPCTools = False
            End If

            If Not System.IO.File.Exists(System32 & "Opcenum.exe") Then
                CheckOPCTools = False
            End If

            If Not System.IO.File.Exists(CommonProgramFiles & "NDISLIKDA5.dll") Then
                CheckOPCTools = False
            End If


            If Not System.IO.File.Exists(CommonProgramFiles & "NDIServer.dll") Then
                CheckOPCTools = False
            End If

            If Not System.IO.File.Exists(CommonProgramFiles & "NDIErrors.dll") Then
                CheckOPCTools = False
            End If

            If Not System.IO.File.Exists(CommonProgramFiles & "KEYLIB32.dll") Then
                CheckOPCTools = False
            End If


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try

    End Function

#End Region

#Region "OPCSetup"
    ''' <summary>
    ''' Open OPC unreg move Drivers into System32 and regsvr32
    ''' </summary>
    ''' <remarks></remarks>
    Public Function OPCSetup() As Boolean
        Dim LocalProcessInfo As Process = New Process
        Dim LocalFileName As String
        Try

            ' User ProcessInfo
            LocalFileName = System.Windows.Forms.Application.StartupPath & "\tools\OPC-Treiber.exe"
            ' RedirectStandardOutput requires UseShellExecute to be False, which is set below. The
            ' redirected output stream is never read.
            LocalProcessInfo.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
            LocalProcessInfo.StartInfo.FileName = LocalFileName
            LocalProcessInfo.StartInfo.RedirectStandardOutput = True
            LocalProcessInfo.StartInfo.UseShellExecute = False
            LocalProcessInfo.StartInfo.CreateNoWindow = False
            LocalProcessInfo.Start()
            ' Busy-waits with DoEvents so the form keeps processing window messages while the
            ' installer runs. It returns True once the process exits, whatever the exit code. It
            ' returns False only when something throws, for example when Start cannot find the
            ' executable.
            While LocalProcessInfo.HasExited = False
                System.Windows.Forms.Application.DoEvents()
            End While

            Return True

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try

    End Function
#End Region

#Region "RegisterOPC"
    ''' <summary>
    ''' Register and unregister setup is setup is done with register.exe for unregister default OPC programme is used which
    ''' will be reinstall with register.exe parametre.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RegisterOPC()
        Dim LocalFileName As String
        Dim LocalProcessInfo As Process = New Process

        Try

            ' Missing OPC files start the interactive setup, which ends the process if the user
            ' declines.
            If Not CheckOPCTools() Then
                StartOPCSetup()
            End If
            Dim CommandLine As String = Interaction.Command()
            ' The unregserver test must come before the regserver test, because "unregserver"
            ' contains "regserver". With the order swapped, -unregserver would register the
            ' server. CompareMethod.Text makes both matches case-insensitive, and each branch ends
            ' the process with End after closing the form.
            If InStr(1, CommandLine, "unregserver", CompareMethod.Text) > 0 Then
                'Deregister server
                SlikServer1.UnregisterServer()
                Me.Close()
                End
            End If

            If InStr(1, CommandLine, "regserver", CompareMethod.Text) > 0 Then
                'Register server
                SlikServer1.RegisterServer()
                Me.Close()
                End
            End If

            ' User ProcessInfo to kill the process
            LocalFileName = System.Windows.Forms.Application.StartupPath & "\HW4.exe -regserver"
            LocalProcessInfo.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
            ' Runs cmd.exe in a hidden window with the executable path and -regserver as its
            ' argument text. The Finally block kills that process right after Start. Any Kill
            ' failure, such as the process having already exited or never started, is swallowed.
            LocalProcessInfo.StartInfo.FileName = Environment.GetEnvironmentVariable("WINDIR").ToString & "\system32\cmd.exe"
            LocalProcessInfo.StartInfo.Arguments = LocalFileName
            LocalProcessInfo.StartInfo.RedirectStandardOutput = True
            LocalProcessInfo.StartInfo.UseShellExecute = False
            LocalProcessInfo.StartInfo.CreateNoWindow = True
            LocalProcessInfo.Start()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)

        Finally
            ' Kill process if running
            Try
                LocalProcessInfo.Kill()
            Catch ex As Exception

            End Try

        End Try

        Try
            ' Registers the server from this process as well, whether or not the cmd.exe launch
            ' succeeded. Failures are logged only.
            SlikServer1.RegisterServer()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
#End Region

#Region "TestRegServer"

    ''' <summary>
    ''' Performs only the command-line part of RegisterOPC, in the same unregserver-before-regserver
    ''' order. Each branch unregisters or registers, closes the form and ends the process. With
    ''' neither switch present, the function falls through and returns the default eOPC value,
    ''' Success.
    ''' </summary>
    Public Function TestRegServer() As eOPC

        Try

            With SlikServer1

                Dim CommandLine As String = Interaction.Command()
                If InStr(1, CommandLine, "unregserver", CompareMethod.Text) > 0 Then
                    'Deregister server
                    .UnregisterServer()
                    Me.Close()
                    End
                    Return eOPC.NotConnect
                End If

                If InStr(1, CommandLine, "regserver", CompareMethod.Text) > 0 Then
                    'Register server
                    .RegisterServer()
                    Me.Close()
                    End
                    Return eOPC.NotConnect
                End If

            End With

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

#End Region

#Region "StartRAGOpc"

    Public Function StartRAGOpc() As eOPC

        Try
            ' Any exception from StartServer is logged and reported as NotConnect, so callers can
            ' tell a failed start from success.
            SlikServer1.StartServer()
            Return eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.NotConnect
        End Try

    End Function

#End Region

#Region "CreateSecurity"
    ''' <summary>
    ''' Function to move Security group of tags in OPC Server
    ''' </summary>
    ''' <returns>eOCP</returns>
    ''' <remarks></remarks>
    Public Function CreateSecurity() As eOPC

        Try

            ' SecurityTags adds to MyTags without reloading it, so the collection must be loaded
            ' here first. A non-Success status is returned at once. On Success the Select falls
            ' through and the same status becomes the result.
            MyTags = SlikServer1.SLIKTags
            Dim Status As eOPC = SecurityTags()
            Select Case Status
                Case eOPC.Success
                Case Else
                    Return Status
            End Select
            CreateSecurity = Status

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Create_Error
        End Try


    End Function

#End Region

#Region "CreateTags"
    ''' <summary>
    ''' Add tags to OPC server
    ''' </summary>
    ''' <param name="SNR"></param>
    ''' <param name="MsgBoxState"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateTags(ByVal SNR As String, ByVal MsgBoxState As Boolean) As eOPC
        Dim Status As eOPC
        Dim Settings As tsOPCMode
        Dim Index As Byte

        Try

            ' Trims the key and left-pads it with zeros to ten characters, so it matches the
            ' padded serials that TakeIni, SearchName and the unit loops compare against. For
            ' example, "12345" becomes "0000012345", while a key of ten or more characters stays
            ' unchanged.
            SNR = Trim(SNR)
            SNR = SNR.PadLeft(10, "0"c)
            MyTags = SlikServer1.SLIKTags

            '-----------------------------------------------------------------++++++++++++++++++++++++
            Settings = TakeIni(SNR)
            '-----------------------------------------------------------------++++++++++++++++++++++++

            '-----------------------------------------------------------------++++++++++++++++++++++++++++++++
            If StrHW4Set.bOpcMode Then

                ' In name mode, tags are keyed by the unit's name instead of its serial. SNR
                ' becomes the name of the first unit whose padded serial matches. No match, or an
                ' empty name, gives "" and returns NoUserName.
                SNR = SearchName(SNR)
                If SNR = "" Then
                    MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000420"), MsgBoxStyle.Exclamation)
                    Return eOPC.NoUserName
                End If
                ' Units that share a name would share tag paths. When SearchDouble finds the name
                ' more than once and the unit has any OPC group enabled, the user may be warned
                ' and ChangeAllSameNames disables and removes the groups of every unit with that
                ' name. MoreThanOne is returned either way, and no tags are created.
                If SearchDouble(SNR) Then

                    ' Settings.SNR still holds the padded serial, so this re-read returns the same
                    ' unit's flags. The message box title shows that serial next to the shared
                    ' name.
                    Dim Convert As tsOPCMode = TakeIni(Settings.SNR)
                    If Convert.Alert = True Or Convert.File Or Convert.Info Or Convert.Measure Then
                        If MsgBoxState Then
                            MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000421") & vbCr &
                                   Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000422") & vbCr &
                                   Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000423"), MsgBoxStyle.Exclamation, Convert.SNR & "      " & SNR)
                        End If
                        ChangeAllSameNames(SNR)
                    End If
                    Return eOPC.MoreThanOne
                End If

            End If
            '-----------------------------------------------------------------++++++++++++++++++++++++

            If SNR = "HW4" Or SNR = "HW4 Offline" Then
                ' Units named exactly "HW4" or "HW4 Offline" get no device tags. Their flags in
                ' StrUnit(1) are cleared, the alert flag only for IDs "L" and "K", and Success is
                ' returned. The comparison is against the exact names, so it matches a name from
                ' SearchName, not a padded serial.
                StrUnit(1).bOpcMeasure = False
                StrUnit(1).bOpcInfo = False
                StrUnit(1).bOpcFile = False
                If StrUnit(1).sUnitID = "L" Or StrUnit(1).sUnitID = "K" Then
                    StrUnit(1).bOpcAlert = False
                End If
                Return eOPC.Success
            End If

            SNR = Trim(SNR)

            '-----------------------------------------------------------------++++++++++++++++++++++++++++++++
            If Settings.Info = True And Settings.CreateInfo = False Then
                ' A group is created only when it is enabled (Info) and not yet created
                ' (CreateInfo). Setting the Create flag afterwards stops the next call from adding
                ' the same tag names again. A failing group returns its status at once, before
                ' SetBackToIni, so no flag from this call is written back to StrUnit.
                Status = GroupDeviceInfo(SNR)
                If Status <> eOPC.Success Then
                    Return Status
                End If
                Settings.CreateInfo = True
            End If

            If Settings.Measure = True And Settings.CreateMeasure = False Then

                ' Finds the unit whose padded serial equals Settings.SNR, which is still the
                ' serial even in name mode. Its index decides the probe and relay counts, and its
                ' availability only selects the initial quality of the new tags.
                For Index = 1 To UBound(StrMyUnitDB)
                    If Trim(StrUnit(Index).sUnitSerialNumber).PadLeft(10, "0"c) = Settings.SNR Then Exit For
                Next

                If Not StrUnit(Index).bAvailable Then
                    Status = GroupMeasurement(SNR, Settings.ID, False, Index)
                Else
                    Status = GroupMeasurement(SNR, Settings.ID, True, Index)
                End If

                If Status <> eOPC.Success Then
                    Return Status
                End If
                Settings.CreateMeasure = True
            End If

            If Settings.ID = "L" Or Settings.ID = "K" Then
                ' File tags exist only for unit IDs "L" and "K". UpdateTags and RemoveTags use the
                ' same ID test, so the three must be changed together.
                If Settings.File = True And Settings.CreateFile = False Then
                    Status = GroupFile(SNR)
                    If Status <> eOPC.Success Then
                        Return Status
                    End If
                    Settings.CreateFile = True
                End If
            End If

            If Settings.Alert = True And Settings.CreateAlert = False Then
                ' GroupAlert creates a different set of alert tags per unit ID. UpdateAlert and
                ' RemoveGroupAlert branch on the same IDs.
                Status = GroupAlert(SNR, Settings.ID)
                If Status <> eOPC.Success Then
                    Return Status
                End If
                Settings.CreateAlert = True
            End If

            ' Stores the Create flags in StrUnit, so later UpdateTags and RemoveTags calls know
            ' which groups exist. When no group needed creating, Status keeps its default value,
            ' Success.
            SetBackToIni(Settings)
            CreateTags = Status
            '-----------------------------------------------------------------++++++++++++++++++++++++++++++++

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Create_Error
        End Try

    End Function
#End Region

#Region "UpdateTags"
    ''' <summary>
    ''' Check of alarms, online state. If group is available refesh tags  with new measurement data
    ''' </summary>
    ''' <param name="SNR"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateTags(ByVal SNR As String) As eOPC

        Dim Status As eOPC
        Dim Index As Byte
        Dim Settings As tsOPCMode
        Dim Info As Command.tsInstrument

        Try

            SNR = Trim(SNR)
            SNR = SNR.PadLeft(10, "0"c)
            MyTags = SlikServer1.SLIKTags

            ' When ServerStatus reports 2, the server is disconnected and started again before any
            ' tag is written.
            If SlikServer1.ServerStatus = 2 Then
                SlikServer1.RequestDisconnect("")
                SlikServer1.StartServer()
            End If

            '-----------------------------------------------------------------++++++++++++++++++++++++
            Settings = TakeIni(SNR)
            '-----------------------------------------------------------------++++++++++++++++++++++++

            '-----------------------------------------------------------------++++++++++++++++++++++++++++++++
            If StrHW4Set.bOpcMode Then
                ' Mirrors CreateTags. In name mode, an unknown name or a name used by several
                ' units gives Update_Error, and the unit is then located by name. Otherwise the
                ' unit is located by padded serial.
                SNR = SearchName(SNR)
                If SNR = "" Then Return eOPC.Update_Error
                If SearchDouble(SNR) Then Return eOPC.Update_Error
                For Index = 1 To UBound(StrMyUnitDB)
                    If StrUnit(Index).sUnitsName = SNR Then Exit For
                Next
            Else
                For Index = 1 To UBound(StrMyUnitDB)
                    If Trim(StrMyUnitDB(Index).MySerieNummer).PadLeft(10, "0"c) = SNR Then Exit For
                Next
            End If
            '-----------------------------------------------------------------++++++++++++++++++++++++++++++++
            SNR = Trim(SNR)

            '-----------------------------------------------------------------++++++++++++++++++++++++++++++++
            If Settings.Info = True And Settings.CreateInfo = True Then
                ' Only groups that are both enabled and already created are refreshed. A group
                ' whose CreateTags call has not run yet is skipped rather than written to tags
                ' that do not exist. The device info is taken from StrMyUnitDB and StrUnit at the
                ' same index.
                Info.SerialNumber = SNR
                Info.InstrumentName = StrMyUnitDB(Index).MyData.InstrumentName
                Info.Address = StrUnit(Index).byUnitAddress
                Status = UpdateDeviceInfo(SNR, Info, StrUnit(Index).bAvailable)
                If Status <> eOPC.Success Then Return Status
            End If

            If Settings.Measure = True And Settings.CreateMeasure = True Then
                Status = UpdateMeasuring(SNR, Index)
                If Status <> eOPC.Success Then Return Status
            End If

            If Settings.ID = "L" Or Settings.ID = "K" Then
                If Settings.File = True And Settings.CreateFile = True Then
                    ' UpdateFile also runs any pending download. A download that a client
                    ' requested by writing File.Data therefore happens inside the UpdateTags call
                    ' for that device.
                    Status = UpdateFile(SNR, Var.INI.GetComSettings(Index), StrUnit(Index).byUnitAddress)
                    If Status <> eOPC.Success Then Return Status
                End If
            End If

            If Settings.Alert = True And Settings.CreateAlert = True Then
                ' Passes the unit ID so UpdateAlert writes only the alert tags that GroupAlert
                ' created for that ID.
                Status = UpdateAlert(SNR, StrMyUnitDB(Index).MyData.Alert, StrUnit(Index).sUnitID)
                If Status <> eOPC.Success Then Return Status
            End If

            UpdateTags = Status
            '-----------------------------------------------------------------++++++++++++++++++++++++++++++++

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Create_Error
        End Try

    End Function

#End Region

#Region "RemoveTags"
    ''' <summary>
    ''' Remove tags from OPCServer
    ''' </summary>
    ''' <param name="SNR"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RemoveTags(ByVal SNR As String, ByVal MultiDel As Boolean) As eOPC

        Dim Status As eOPC
        Dim Index As Byte
        Dim Settings As tsOPCMode
        Dim Info As Command.tsInstrument

        Try

            SNR = Trim(SNR)
            SNR = SNR.PadLeft(10, "0"c)
            MyTags = SlikServer1.SLIKTags

            '-----------------------------------------------------------------++++++++++++++++++++++++
            Settings = Me.TakeIni(SNR)
            '-----------------------------------------------------------------++++++++++++++++++++++++

            '-----------------------------------------------------------------++++++++++++++++++++++++++++++++
            If StrHW4Set.bOpcMode Then
                ' MultiDel is True when ChangeAllSameNames calls, because several units then share
                ' the name. The unit is located by its own padded serial (Settings.SNR) instead of
                ' the first unit with that name, so each duplicate removes its own groups.
                SNR = SearchName(SNR)
                If SNR = "" Then Return eOPC.NoUserName
                For Index = 1 To UBound(StrMyUnitDB)
                    If Not MultiDel Then
                        If StrUnit(Index).sUnitsName <> SNR Then Continue For
                        Exit For
                    Else
                        If Trim(StrMyUnitDB(Index).MySerieNummer).PadLeft(10, "0"c) = Settings.SNR Then Exit For
                    End If
                Next
            Else
                For Index = 1 To UBound(StrMyUnitDB)
                    If Trim(StrMyUnitDB(Index).MySerieNummer).PadLeft(10, "0"c) = SNR Then
                        Exit For
                    End If
                Next
            End If
            '-----------------------------------------------------------------++++++++++++++++++++++++++++++++

            If SNR = "HW4" Or SNR = "HW4 Offline" Then
                ' The same names that CreateTags skips get no tag removal. Only their enable flags
                ' in StrUnit(1) are cleared.
                StrUnit(1).bOpcInfo = False
                StrUnit(1).bOpcMeasure = False
                StrUnit(1).bOpcFile = False
                Return eOPC.Success
            End If
            SNR = Trim(SNR)

            '-----------------------------------------------------------------++++++++++++++++++++++++++++++++
            If Settings.Info = False And Settings.CreateInfo = True Then
                Info.SerialNumber = SNR
                Info.InstrumentName = StrMyUnitDB(Index).MyData.InstrumentName
                Info.Address = StrUnit(Index).byUnitAddress
                ' A group is removed when it exists (Create flag True) but is no longer enabled.
                ' Callers clear the enable flags before calling, as ChangeAllSameNames does. A
                ' failed removal returns at once without writing anything back.
                Status = RemoveGroupDeviceInfo(SNR)
                If Status <> eOPC.Success Then
                    Return Status
                End If
                Settings.CreateInfo = False
            End If

            If Settings.Measure = False And Settings.CreateMeasure = True Then
                ' The unit ID and index decide which probe, DIn and relay tags are removed.
                ' RemoveGroupMeasurement repeats GroupMeasurement's steps from the same
                ' DeviceMaxProbeCount and DeviceMaxRelaisCount, so the names match only while
                ' those counts are unchanged since creation.
                Status = RemoveGroupMeasurement(SNR, StrUnit(Index).sUnitID, Index)
                If Status <> eOPC.Success Then
                    Return Status
                End If
                Settings.CreateMeasure = False
            End If

            If Settings.ID = "L" Or Settings.ID = "K" Then
                If Settings.File = False And Settings.CreateFile = True Then
                    Status = RemoveGroupFile(SNR)
                    If Status <> eOPC.Success Then
                        Return Status
                    End If
                    Settings.CreateFile = False
                End If
            End If

            If Settings.Alert = False And Settings.CreateAlert = True Then
                Status = RemoveGroupAlert(SNR, StrUnit(Index).sUnitID)
                If Status <> eOPC.Success Then
                    Return Status
                End If
                Settings.CreateAlert = False
            End If

            ' Writes the cleared Create flags back, so a later CreateTags call can add the groups
            ' again.
            SetBackToIni(Settings)
            RemoveTags = Status
            '-----------------------------------------------------------------++++++++++++++++++++++++++++++++

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Create_Error
        End Try

    End Function

#End Region

#Region "UpdateFile check File state and inform client with download location, size,time"
    ''' <summary>
    ''' Check File state and inform client with download location, size,time
    ''' </summary>
    ''' <param name="SNR"></param>
    ''' <param name="Com"></param>
    ''' <param name="Adr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateFile(ByVal SNR As String, ByVal Com As Protocol.tsCommSettings, ByVal Adr As Byte) As eOPC

        Dim Directory() As Command.DirectoryEntry = Nothing
        Dim Quality As Int16
        Dim Index As Byte
        Dim FileNamen(255) As String
        Dim FileSize(255) As String
        Dim WriteTime(255) As String

        Try

            If StrHW4Set.bOpcMode Then
                ' In name mode, SNR is a unit name. If the last unit checked still differs, the
                ' name is unknown and Update_Error is returned.
                For Index = 1 To UBound(StrMyUnitDB)
                    If StrUnit(Index).sUnitsName = SNR Then Exit For
                    If Index = UBound(StrMyUnitDB) And StrUnit(Index).sUnitsName <> SNR Then Return eOPC.Update_Error
                Next
            End If

            MyTags = SlikServer1.SLIKTags
            Quality = 192
            ' Records the key and address of the device polled last. FileDownLoad later replaces
            ' them with values from the unit found for the download request.
            tsFileDwnld.SNR = SNR
            tsFileDwnld.Adress = Adr

            ' A client requests the file list by writing True to File.ReadInfos. While the
            ' directory is read, the status shows ReadFileInfo (5).
            If MyTags(SNR & ".File.ReadInfos").Value = True Then

                MyTags(SNR & ".File.Status").SetVQT(eOPCDwnld.ReadFileInfo, Quality, Now)
                ' Waits until the shared ComportIsUsed flag clears or the Timeout expires, pumping
                ' messages meanwhile, then claims the flag. After an expired wait the flag is
                ' still True and the read goes ahead anyway. The flag is cleared as soon as
                ' ReadDirectory returns.
                Dim TimeOUt As New Timeout(8000)

                While Var.ComportIsUsed = True
                    If TimeOUt.Expired Then Exit While
                    System.Windows.Forms.Application.DoEvents()
                End While
                If Var.ComportIsUsed = False Then Var.ComportIsUsed = True

                Cmd.ReadDirectory(Com, Chr(32), Adr, Directory)
                Var.ComportIsUsed = False

                ' Copies the entries into 256-slot arrays (indices 0 to 255), the same size
                ' GroupFile used when it created these array tags. Slots beyond the directory
                ' length stay Nothing.
                For Index = 0 To Directory.Length - 1
                    FileNamen(Index) = Directory(Index).FileName
                    FileSize(Index) = Directory(Index).Size
                    WriteTime(Index) = Directory(Index).WriteTime
                Next

                MyTags(SNR & ".File.FileNames").SetVQT(FileNamen, Quality, Now)
                MyTags(SNR & ".File.FileSize").SetVQT(FileSize, Quality, Now)
                MyTags(SNR & ".File.WriteTime").SetVQT(WriteTime, Quality, Now)
                ' Resets the request flag and the status, so the client sees that the listing is
                ' complete and can request again.
                MyTags(SNR & ".File.ReadInfos").SetVQT(False, Quality, Now)
                MyTags(SNR & ".File.Status").SetVQT(eOPCDwnld.NotStarted, Quality, Now)

            End If

            ' Runs on every update, whether or not a listing was requested. FileDownLoad acts only
            ' when a download was requested for this SNR.
            FileDownLoad(SNR)
            UpdateFile = eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Update_Error
        End Try

    End Function

#End Region

#Region "FileDownLoad"

    Public Function FileDownLoad(ByVal SNR As String) As eOPC
        Dim Index As Byte
        Dim Quality As Int16
        Try

            MyTags = SlikServer1.SLIKTags
            Quality = 192

            ' WriteTags sets SNRDwnld to the tag prefix of the File.Data tag a client wrote. Only
            ' the device named in that request goes further.
            If tsFileDwnld.SNRDwnld = SNR Then

                If StrHW4Set.bOpcMode Then
                    For Index = 1 To UBound(StrMyUnitDB)
                        If StrUnit(Index).sUnitsName = SNR Then Exit For
                        If Index = UBound(StrMyUnitDB) And StrUnit(Index).sUnitsName <> SNR Then Return eOPC.Update_Error
                    Next
                Else
                    For Index = 1 To UBound(StrMyUnitDB)
                        If Trim(StrUnit(Index).sUnitSerialNumber).PadLeft(10, "0"c) = tsFileDwnld.SNR Then Exit For
                    Next

                End If

                If StrHW4Set.bOpcMode Then
                    ' In name mode the tags are keyed by instrument name, so the key is taken from
                    ' the unit's data. The address is always reloaded from StrUnit.
                    tsFileDwnld.SNR = StrMyUnitDB(Index).MyData.InstrumentName
                End If
                tsFileDwnld.Adress = StrUnit(Index).byUnitAddress
                ' The request string goes through TextBox1 and back, so the displayed text and
                ' File hold the same value.
                TextBox1.Text = tsFileDwnld.File
                tsFileDwnld.File = TextBox1.Text
                ' Clears File.Data, so the request string the client wrote is not shown again.
                MyTags(tsFileDwnld.SNR & ".File.Data").SetVQT("", Quality, Now)

                ' A file name starting with "LOG" combined with a convert request is refused with
                ' status 2 (FileNotFound), and the request is cleared. IndexOf is case-sensitive,
                ' so "log" does not match.
                If tsFileDwnld.File.IndexOf("LOG") = 0 And tsFileDwnld.Convert Then
                    MyTags(tsFileDwnld.SNR & ".File.Status").SetVQT(2, Quality, Now)
                    tsFileDwnld.Path = ""
                    tsFileDwnld.File = ""
                    tsFileDwnld.SNR = ""
                    Return eOPC.Success
                End If

                ' ExtractData overwrites File, Path, User and Convert in place with the fields
                ' parsed from the request, so afterwards File holds only the file name. It returns
                ' False for a malformed request or a rejected user.
                If ExtractData(tsFileDwnld.File, tsFileDwnld.Path, tsFileDwnld.User, tsFileDwnld.Convert) Then

                    ' DwnldStart runs synchronously. ExitDwnld is cleared first, so a stale result
                    ' from an earlier download is not published.
                    ExitDwnld.ExitDwnld = False
                    MyTags(tsFileDwnld.SNR & ".File.Status").SetVQT(eOPCDwnld.Busy, Quality, Now)
                    DwnldStart()

                    If ExitDwnld.ExitDwnld Then
                        MyTags(tsFileDwnld.SNR & ".File.Data").SetVQT("", Quality, Now)
                        MyTags(tsFileDwnld.SNR & ".File.Status").SetVQT(ExitDwnld.Status, Quality, Now)
                        tsFileDwnld.Path = ""
                        tsFileDwnld.File = ""
                        tsFileDwnld.SNR = ""
                    End If

                Else

                    ' An empty File means no request was pending. An existing FalseUser status is
                    ' kept so the client still sees the rejection. A non-empty File means parsing
                    ' or the user check failed, and FalseUser is set.
                    If tsFileDwnld.File = "" Then
                        If Not MyTags(tsFileDwnld.SNR & ".File.Status").Value = eOPCDwnld.FalseUser Then
                            MyTags(tsFileDwnld.SNR & ".File.Status").SetVQT(eOPCDwnld.NotStarted, Quality, Now)
                        End If
                    Else
                        MyTags(tsFileDwnld.SNR & ".File.Status").SetVQT(eOPCDwnld.FalseUser, Quality, Now)
                    End If

                    tsFileDwnld.Path = ""
                    tsFileDwnld.File = ""
                    tsFileDwnld.SNR = ""

                End If

            End If
            Return eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ' Any exception clears the request so the next update does not repeat it. SNRDwnld
            ' stays set, but with File empty the next ExtractData call returns False at once.
            tsFileDwnld.Path = ""
            tsFileDwnld.File = ""
            tsFileDwnld.SNR = ""
            Return eOPC.Update_Error
        End Try

    End Function

#End Region

#Region "UpdateDeviceInfo"
    ''' <summary>
    ''' Update Devicedata 
    ''' </summary>
    ''' <param name="SNR"></param>
    ''' <param name="tsInfo"></param>
    ''' <param name="available"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateDeviceInfo(ByVal SNR As String, ByVal tsInfo As Command.tsInstrument, ByVal available As Boolean) As eOPC

        Dim Quality As Int16
        Try
            MyTags = SlikServer1.SLIKTags
            Quality = 192
            ' Writes the serial, name and address that UpdateTags assembled from the unit tables
            ' into the DeviceInfo group.
            MyTags(SNR & ".DeviceInfo.SNR").SetVQT(tsInfo.SerialNumber, Quality, Now)
            MyTags(SNR & ".DeviceInfo.Name").SetVQT(tsInfo.InstrumentName, Quality, Now)
            MyTags(SNR & ".DeviceInfo.Address").SetVQT(tsInfo.Address, Quality, Now)
            ' LastAccess is written only while the device is available, so it keeps the time of
            ' the last poll that reached the device.
            If available = True Then MyTags(SNR & ".DeviceInfo.LastAccess").SetVQT(Now, Quality, Now)
            Return eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Update_Error
        End Try

    End Function
#End Region

#Region "UpdateAlert"
    ''' <summary>
    ''' Update alert tag
    ''' </summary>
    ''' <param name="SNR"></param>
    ''' <param name="Alert"></param>
    ''' <param name="ID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateAlert(ByVal SNR As String, ByVal Alert As Command.tsAlert, ByVal ID As String) As eOPC

        Dim Quality As Int16 = 192

        Try
            MyTags = SlikServer1.SLIKTags

            ' Alert.Measure is True when either the measure status or the option measure status
            ' has any alert. It is False only when both are clear.
            If Not Alert.MeasureAlertStatus.HasAnyAlert And Not Alert.OptionMeasureAlertStatus.HasAnyAlert Then
                MyTags(SNR & ".Alert.Measure").SetVQT(False, Quality, Now)
            Else
                MyTags(SNR & ".Alert.Measure").SetVQT(True, Quality, Now)
            End If

            ' The extra alert tags per ID match GroupAlert. "L" and "K" get LowBatt, CompactFlash
            ' and PowerSupply. Lowercase "g" gets only LowBatt, and the string comparison is
            ' case-sensitive.
            If ID = "L" Or ID = "K" Then

                If Not Alert.LowBattAlertStatus.HasAnyAlert Then
                    MyTags(SNR & ".Alert.LowBatt").SetVQT(False, Quality, Now)
                Else
                    MyTags(SNR & ".Alert.LowBatt").SetVQT(True, Quality, Now)
                End If

                If Not Alert.FlashAlertStatus.HasAnyAlert Then
                    MyTags(SNR & ".Alert.CompactFlash").SetVQT(False, Quality, Now)
                Else
                    MyTags(SNR & ".Alert.CompactFlash").SetVQT(True, Quality, Now)
                End If

                If Not Alert.PowerSupplyAlertStatus.HasAnyAlert Then
                    MyTags(SNR & ".Alert.PowerSupply").SetVQT(False, Quality, Now)
                Else
                    MyTags(SNR & ".Alert.PowerSupply").SetVQT(True, Quality, Now)
                End If
            End If

            If ID = "g" Then
                If Not Alert.LowBattAlertStatus.HasAnyAlert Then
                    MyTags(SNR & ".Alert.LowBatt").SetVQT(False, Quality, Now)
                Else
                    MyTags(SNR & ".Alert.LowBatt").SetVQT(True, Quality, Now)
                End If
            End If
            UpdateAlert = eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Update_Error
        End Try

    End Function
#End Region

#Region "  Switch relais "

    Private Sub SwitchRelaisHF8(ByVal deviceIndex As Int32, ByVal relaisNumber As Int32, ByVal setPoint As Int32)

        ' Accepts relays 0 to 3 and set points 0 or 1; anything else sends nothing. The test code
        ' relies on the relay tests following SetRelais1 in order, so relay 2 gives SetRelais1 +
        ' 2. The parameter is the set point followed by ";", for example "1;".
        If relaisNumber >= 0 AndAlso relaisNumber <= 3 AndAlso setPoint >= 0 AndAlso setPoint <= 1 Then

            Dim hf8 As New HP23(" "c)

            frmHP23.SetHP23PortSettings(deviceIndex, hf8)

            '$T;0; RA
            hf8.TestData.Test = HP23.DeviceTest.eTest.SetRelais1 + relaisNumber
            hf8.TestData.Parameter = setPoint & ";"
            hf8.TestCommand(hf8.TestData, 0)

        End If

    End Sub

    Private Sub SwitchRelaisHygroLog(ByVal deviceIndex As Int32, ByVal relaisNumber As Int32, ByVal setPoint As Int32)

        ' Accepts relays 0 and 1 with set points 0 or 1. Set point 0 selects the On test and 1 the
        ' Off test, so relay 1 with set point 0 gives Relais2On.
        If relaisNumber >= 0 AndAlso relaisNumber <= 1 AndAlso setPoint >= 0 AndAlso setPoint <= 1 Then

            Dim hygroLogNT As New HygroLogNT

            frmsys.SetHygroLogNTPortSettings(deviceIndex, hygroLogNT)

            If relaisNumber = 0 And setPoint = 0 Then hygroLogNT.TestParamater.TestNumber = HygroLogNT.eTest.Relais1On
            If relaisNumber = 0 And setPoint = 1 Then hygroLogNT.TestParamater.TestNumber = HygroLogNT.eTest.Relais1Off
            If relaisNumber = 1 And setPoint = 0 Then hygroLogNT.TestParamater.TestNumber = HygroLogNT.eTest.Relais2On
            If relaisNumber = 1 And setPoint = 1 Then hygroLogNT.TestParamater.TestNumber = HygroLogNT.eTest.Relais2Off

            hygroLogNT.WriteTest(hygroLogNT.TestParamater)

        End If

    End Sub

#End Region

#Region "UpdateMeasuring"
    ''' <summary>
    ''' Update the measuring tags of device Index (created in GroupMeasurement): per probe the
    ''' values, units, alerts, alarm limits and name, and the relay states.
    ''' </summary>
    ''' <param name="SNR"></param>
    ''' <param name="Index">Index of the device in StrUnit</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UpdateMeasuring(ByVal SNR As String, ByVal Index As Int32) As eOPC
        Dim Quality As Int16
        Dim ProbeCount As Int32
        Dim Limit As AlarmPairValue

        Try
            MyTags = SlikServer1.SLIKTags
            ' Quality 192 when the device is available and 8 otherwise. This applies to every tag
            ' written in this call.
            If StrUnit(Index).bAvailable Then Quality = 192 Else Quality = 8
            Dim Data As Command.tsMeasurement = StrMyUnitDB(Index).MyData

            ' GroupMeasurement creates probe 1, 2, 4 or 7 probes.
            ProbeCount = StrUnit(Index).DeviceMaxProbeCount
            ' Maps the device's probe count to the number of probe groups GroupMeasurement
            ' created: 3 becomes 4, and 5 or more becomes 7. Math.Min below also stops at
            ' Data.Probe.Length, so a shorter measurement array is not read past its end.
            If ProbeCount > 2 And ProbeCount <= 4 Then ProbeCount = 4
            If ProbeCount > 4 Then ProbeCount = 7
            If Data.Probe IsNot Nothing Then
                For Probe As Int32 = 1 To Math.Min(ProbeCount, Data.Probe.Length)
                    Dim Tag As String = SNR & ".MeasuringInfos.Probe" & Probe
                    With Data.Probe(Probe - 1)
                        MyTags(Tag & ".Val1").SetVQT(.Value1, Quality, Now)
                        MyTags(Tag & ".Val2").SetVQT(.Value2, Quality, Now)
                        MyTags(Tag & ".Calc").SetVQT(.CalcValue, Quality, Now)
                        MyTags(Tag & ".Unit_Val1").SetVQT(.Value1Unit, Quality, Now)
                        MyTags(Tag & ".Unit_Val2").SetVQT(.Value2Unit, Quality, Now)
                        MyTags(Tag & ".Unit_Calc").SetVQT(.CalcUnit, Quality, Now)
                        MyTags(Tag & ".Val1.Alert").SetVQT(.Value1Status.AlertStatus.HasAnyAlert, Quality, Now)
                        MyTags(Tag & ".Val2.Alert").SetVQT(.Value2Status.AlertStatus.HasAnyAlert, Quality, Now)
                        MyTags(Tag & ".Calc.Alert").SetVQT(.CalcStatus.AlertStatus.HasAnyAlert, Quality, Now)
                        MyTags(Tag & ".Name").SetVQT(.Description, Quality, Now)
                    End With
                    ' Each limit pair comes from the alarm level the value currently reaches.
                    ' While the value is in no alarm, both limits read 0.
                    Limit = GetActiveAlarmLevel(Index, Probe, 0)
                    MyTags(Tag & ".Val1.LimitLow").SetVQT(Limit.LowAlert, Quality, Now)
                    MyTags(Tag & ".Val1.LimitHigh").SetVQT(Limit.HighAlert, Quality, Now)
                    Limit = GetActiveAlarmLevel(Index, Probe, 1)
                    MyTags(Tag & ".Val2.LimitLow").SetVQT(Limit.LowAlert, Quality, Now)
                    MyTags(Tag & ".Val2.LimitHigh").SetVQT(Limit.HighAlert, Quality, Now)
                    Limit = GetActiveAlarmLevel(Index, Probe, 2)
                    MyTags(Tag & ".Calc.LimitLow").SetVQT(Limit.LowAlert, Quality, Now)
                    MyTags(Tag & ".Calc.LimitHigh").SetVQT(Limit.HighAlert, Quality, Now)
                Next
            End If

            If Data.Relais IsNot Nothing Then
                ' Relay tags are numbered from 0, matching AddRelaisTags. Any non-zero relay value
                ' is published as True.
                For Relais As Int32 = 0 To Math.Min(StrUnit(Index).DeviceMaxRelaisCount, Data.Relais.Length) - 1
                    MyTags(SNR & ".RelaisInfos.Relais" & Relais & ".Value").SetVQT(Data.Relais(Relais).Value <> 0, Quality, Now)
                Next
            End If
            Return eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Update_Error
        End Try

    End Function

    ''' <summary>
    ''' From IniFile.Alarm.INI is to check which alarm level the measured values fulfill (primary,secondary or tertiary alarm)
    ''' </summary>
    ''' <param name="deviceIndex">Index for the device</param>
    ''' <param name="probeIndex">Probe of the device</param>
    ''' <param name="valueNr">Number of value</param>
    ''' <returns>Alarm</returns>
    ''' <remarks></remarks>
    Private Function GetActiveAlarmLevel(ByVal deviceIndex As Int32, ByVal probeIndex As Int32, ByVal valueNr As Int32) As AlarmPairValue

        Try

            Dim aLevel As Alarm.eAlarmLevel = Alarm.eAlarmLevel.NO_LEVEL
            ' valueNr 0, 1 and 2 select Value1, Value2 and the calculated value. probeIndex is
            ' 1-based and is converted for the 0-based probe and alarm settings arrays.
            If valueNr = 0 Then
                aLevel = StrMyUnitDB(deviceIndex).MyData.Probe(probeIndex - 1).Value1Status.AlertStatus.GetHighestAlert()
            End If
            If valueNr = 1 Then
                aLevel = StrMyUnitDB(deviceIndex).MyData.Probe(probeIndex - 1).Value2Status.AlertStatus.GetHighestAlert()
            End If
            If valueNr = 2 Then
                aLevel = StrMyUnitDB(deviceIndex).MyData.Probe(probeIndex - 1).CalcStatus.AlertStatus.GetHighestAlert()
            End If

            ' Level 0 means no active alert. The pair (0,0) is returned without consulting the
            ' alarm configuration.
            If aLevel = 0 Then Return New AlarmPairValue(0, 0)

            Dim userAlarmLevels As Dictionary(Of Alarm.eAlarmLevel, AlarmPairValue) = Alarm.GetUserAlarmLevels(StrUnit(deviceIndex).AlarmSchema, probeIndex - 1, valueNr)
            Dim deviceAlarmLevel As Alarm.eAlarmLevel = Alarm.GetDeviceMeasureAlarm(StrUnit(deviceIndex).AlarmSchema)

            ' When the alarm schema gives a device measure alarm level, the device's own limits
            ' for this value are merged into that level if the matching Enable flag is set. An
            ' existing entry gets Combine, otherwise a new entry is added.
            If deviceAlarmLevel > Alarm.eAlarmLevel.NO_LEVEL Then

                If valueNr = 0 AndAlso StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).Enable1 Then
                    If userAlarmLevels.ContainsKey(deviceAlarmLevel) Then
                        userAlarmLevels(deviceAlarmLevel).Combine(StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).Low1, StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).High1)
                    Else
                        userAlarmLevels.Add(deviceAlarmLevel, New AlarmPairValue(StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).Low1, StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).High1))
                    End If
                End If

                If valueNr = 1 AndAlso StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).Enable2 Then
                    If userAlarmLevels.ContainsKey(deviceAlarmLevel) Then
                        userAlarmLevels(deviceAlarmLevel).Combine(StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).Low2, StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).High2)
                    Else
                        userAlarmLevels.Add(deviceAlarmLevel, New AlarmPairValue(StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).Low2, StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).High2))
                    End If
                End If

                If valueNr = 2 AndAlso StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).Enable3 Then
                    If userAlarmLevels.ContainsKey(deviceAlarmLevel) Then
                        userAlarmLevels(deviceAlarmLevel).Combine(StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).Low3, StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).High3)
                    Else
                        userAlarmLevels.Add(deviceAlarmLevel, New AlarmPairValue(StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).Low3, StrMyUnitDB(deviceIndex).AlarmSettings(probeIndex - 1).High3))
                    End If
                End If

            End If

            ' Returns the entry for the active level. If that level has no entry, Item throws, the
            ' exception is logged, and (0,0) is returned.
            Return userAlarmLevels.Item(aLevel)

        Catch ex As Exception
            Var.Event_Logg(ex)
            Return New AlarmPairValue(0, 0)
        End Try

    End Function

    Public Sub UpdateHW4Error(ByVal AlertType As eHW4OPCError)

        Try
            MyTags = SlikServer1.SLIKTags

            ' Sets the chosen global alert tag to True. A client acknowledges it by writing to the
            ' tag, and WriteTags then resets it to False.
            Select Case AlertType
                Case eHW4OPCError.Record
                    ActualSave(True)
                Case eHW4OPCError.Exception
                    ActualException(True)
                Case eHW4OPCError.Aviable
                    ActualMonitoring(True)
            End Select

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

#Region "Update OPC TimeStamp and UserGroupe"
    ''' <summary>
    ''' Update TimeStamp to check if communication is working.
    ''' </summary>
    ''' <returns>eOPC</returns>
    ''' <remarks></remarks>
    Public Function UpdateOPCTimeStamp() As eOPC
        Dim Quality As Int16
        Try

            MyTags = SlikServer1.SLIKTags
            Quality = 192
            ' The value is text made of the short date and long time in the current culture. It is
            ' rewritten on every call, so clients can see the server is still updating.
            MyTags("HW4Global.TimeStamp").SetVQT(Now().ToShortDateString & " " & Now().ToLongTimeString, Quality, Now)
            Return eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Update_Error
        End Try

    End Function
    ''' <summary>
    ''' Update usergroupe level.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateOPCUser() As eOPC

        Dim Quality As Int16
        Try
            MyTags = SlikServer1.SLIKTags
            Quality = 192
            MyTags("HW4Global.Name").SetVQT(Var.sMeName, Quality, DateAndTime.Now)

            ' The group text comes from the language file: entry 000020 for administrators and
            ' 000021 otherwise. SecurityTags uses the same keys when it creates the tag.
            If bAdministrator Then
                MyTags("HW4Global.UserGroup").SetVQT(Var.INI.ReadLanguageFile("[form.UserKey]", "000020"), Quality, Now)
            Else
                MyTags("HW4Global.UserGroup").SetVQT(Var.INI.ReadLanguageFile("[form.UserKey]", "000021"), Quality, Now)
            End If

            Return eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Update_Error
        End Try

    End Function
#End Region

#Region "SecurityTags"
    ''' <summary>
    ''' Initial tags  Name of user , usergroupe and Timestamp. Also initial alert tags for monitoring state
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SecurityTags() As eOPC
        Dim ReadOnlyTags, ReadOnlyAlarm As Int32
        Dim Quality As Int16

        Try
            Dim strID As String
            ' The ID text is the licence ID in two digits, the serial in eight and the key in
            ' five, separated by spaces. For example, 3, 1234 and 56 give "03 00001234 00056".
            strID = Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000") & " " & Format(StrLiscense.lLiscenseKey, "00000")
            ' Access value 1 goes to ID, UserGroup and TimeStamp, and 3 to Name and the three
            ' alert tags. WriteTags handles client writes to the alert tags. Every initial
            ' timestamp is DateTime.MinValue.
            ReadOnlyTags = 1
            ReadOnlyAlarm = 3
            Quality = 192

            MyTags.Add("HW4Global.ID", ReadOnlyTags, strID, Quality, DateTime.MinValue, Nothing)
            MyTags.Add("HW4Global.Name", ReadOnlyAlarm, Var.sMeName, Quality, DateTime.MinValue, Nothing)

            If bAdministrator Then
                MyTags.Add("HW4Global.UserGroup", ReadOnlyTags, Var.INI.ReadLanguageFile("[form.UserKey]", "000020"), Quality, DateTime.MinValue, Nothing)
            Else
                MyTags.Add("HW4Global.UserGroup", ReadOnlyTags, Var.INI.ReadLanguageFile("[form.UserKey]", "000021"), Quality, DateTime.MinValue, Nothing)
            End If

            MyTags.Add("HW4Global.TimeStamp", ReadOnlyTags, (Now().ToShortDateString & " " & Now().ToLongTimeString), Quality, DateTime.MinValue, Nothing)
            MyTags.Add("HW4Global.Alert.HW4Exception", ReadOnlyAlarm, False, Quality, DateTime.MinValue, Nothing)
            MyTags.Add("HW4Global.Alert.HW4Monitoring", ReadOnlyAlarm, False, Quality, DateTime.MinValue, Nothing)
            MyTags.Add("HW4Global.Alert.HW4Save", ReadOnlyAlarm, False, Quality, DateTime.MinValue, Nothing)

            Return eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Create_Error
        End Try

    End Function
#End Region

#Region "GroupFile"
    ''' <summary>
    ''' Create group file -- tags
    ''' </summary>
    ''' <param name="SNR"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GroupFile(ByVal SNR As String) As eOPC
        Dim ReadOnlyTags, ReadWriteAlarm As Int32
        Dim Quality As Int16
        Dim FileNamen(255) As String
        Dim FileSize(255) As String
        Dim FileCreateTime(255) As String

        Try

            ReadOnlyTags = 1
            ReadWriteAlarm = 3
            Quality = 192

            ' ReadInfos and Data get access 3 because clients write them: True to request a
            ' listing, or a request string to start a download. The three array tags start with
            ' 256 elements of Nothing, and Status starts at 0 (NotStarted).
            MyTags.Add(SNR & ".File.ReadInfos", ReadWriteAlarm, False, Quality, DateTime.MinValue, Nothing)
            MyTags.Add(SNR & ".File.FileNames", ReadOnlyTags, FileNamen, Quality, DateTime.MinValue, Nothing)
            MyTags.Add(SNR & ".File.FileSize", ReadOnlyTags, FileSize, Quality, DateTime.MinValue, Nothing)
            MyTags.Add(SNR & ".File.WriteTime", ReadOnlyTags, FileCreateTime, Quality, DateTime.MinValue, Nothing)
            MyTags.Add(SNR & ".File.Status", ReadOnlyTags, 0, Quality, DateTime.MinValue, Nothing)
            MyTags.Add(SNR & ".File.Data", ReadWriteAlarm, "", Quality, DateTime.MinValue, Nothing)

            Return eOPC.Success
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Create_Error
        End Try

    End Function
#End Region

#Region "GroupDeviceInfo"
    ''' <summary>
    '''  Create group DeviceInfo -- tags
    ''' </summary>
    ''' <param name="SNR"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GroupDeviceInfo(ByVal SNR As String) As eOPC

        Dim ReadOnlyTags As Int32
        Dim Quality As Int16

        ReadOnlyTags = 1
        Quality = 192

        Try
            ' Name, Address and SNR start empty until UpdateTags writes them.
            MyTags.Add(SNR & ".DeviceInfo.Name", ReadOnlyTags, "", Quality, DateTime.MinValue, Nothing)
            MyTags.Add(SNR & ".DeviceInfo.Address", ReadOnlyTags, "", Quality, DateTime.MinValue, Nothing)
            MyTags.Add(SNR & ".DeviceInfo.SNR", ReadOnlyTags, "", Quality, DateTime.MinValue, Nothing)
            ' LastAccess starts at a fixed date value until UpdateDeviceInfo sees the device
            ' available.
            MyTags.Add(SNR & ".DeviceInfo.LastAccess", ReadOnlyTags, #1/1/2000#, Quality, DateTime.MinValue, Nothing)

            Return eOPC.Success
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Create_Error
        End Try

    End Function
#End Region

#Region "GroupAlert"
    ''' <summary>
    ''' Create group alert -- tags
    ''' </summary>
    ''' <param name="SNR"></param>
    ''' <param name="ID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GroupAlert(ByVal SNR As String, ByVal ID As String) As eOPC
        Dim ReadOnlyTags As Int32
        Dim Quality As Int16

        ReadOnlyTags = 1
        Quality = 192

        Try
            ' Every unit gets Alert.Measure. The ID branches below must stay in line with
            ' UpdateAlert and RemoveGroupAlert.
            MyTags.Add(SNR & ".Alert.Measure", ReadOnlyTags, False, Quality, DateTime.MinValue, Nothing)

            If ID = "L" Or ID = "K" Then
                MyTags.Add(SNR & ".Alert.LowBatt", ReadOnlyTags, False, Quality, DateTime.MinValue, Nothing)
                MyTags.Add(SNR & ".Alert.CompactFlash", ReadOnlyTags, False, Quality, DateTime.MinValue, Nothing)
                MyTags.Add(SNR & ".Alert.PowerSupply", ReadOnlyTags, False, Quality, DateTime.MinValue, Nothing)
            ElseIf ID = "g" Then
                MyTags.Add(SNR & ".Alert.LowBatt", ReadOnlyTags, False, Quality, DateTime.MinValue, Nothing)
            End If

            Return eOPC.Success
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Create_Error
        End Try

    End Function
#End Region

#Region "GroupMeasurement"

    Private Sub AddRelaisTags(ByVal deviceSerial As String, ByVal index As Int32)

        Dim count As Int32
        ' Value tags get access 1, and SetPoint tags get 3 (2 + 1) with initial value -1. One pair
        ' is added per relay from 0 to DeviceMaxRelaisCount - 1, so a count of 0 adds none.
        Dim type_cmd As Int32 = 1
        Dim type_cmd_set_force As Int32 = 2 + type_cmd
        Dim quality As Int16

        If StrUnit(index).bAvailable Then
            quality = 192
        Else
            quality = 8
        End If

        For count = 0 To StrUnit(index).DeviceMaxRelaisCount - 1

            MyTags.Add(deviceSerial & ".RelaisInfos.Relais" & count & ".Value", type_cmd, False, quality, DateTime.MinValue, Nothing)
            MyTags.Add(deviceSerial & ".RelaisInfos.Relais" & count & ".SetPoint", type_cmd_set_force, -1, quality, DateTime.MinValue, Nothing)

        Next

    End Sub

    Private Sub AddProbeTags(ByVal deviceSerial As String, ByVal deviceAvailable As Boolean, ByVal probe As Int32)

        Dim type_cmd As Int32 = 1
        Dim quality As Int16

        If deviceAvailable Then
            quality = 192
        Else
            quality = 8
        End If

        ' Adds sixteen tags per probe under MeasuringInfos.ProbeN. Floats start at 0.0, texts
        ' empty, alerts False. RemoveProbeTags removes the same sixteen names, so a tag added here
        ' must also be removed there.
        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Val1", type_cmd, 0.0F, quality, DateTime.MinValue, Nothing)
        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Val2", type_cmd, 0.0F, quality, DateTime.MinValue, Nothing)
        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Calc", type_cmd, 0.0F, quality, DateTime.MinValue, Nothing)
        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Unit_Val1", type_cmd, "", quality, DateTime.MinValue, Nothing)
        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Unit_Val2", type_cmd, "", quality, DateTime.MinValue, Nothing)
        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Unit_Calc", type_cmd, "", quality, DateTime.MinValue, Nothing)

        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Val1.Alert", type_cmd, False, quality, DateTime.MinValue, Nothing)
        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Val1.LimitLow", type_cmd, 0.0F, quality, DateTime.MinValue, Nothing)
        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Val1.LimitHigh", type_cmd, 0.0F, quality, DateTime.MinValue, Nothing)

        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Val2.Alert", type_cmd, False, quality, DateTime.MinValue, Nothing)
        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Val2.LimitLow", type_cmd, 0.0F, quality, DateTime.MinValue, Nothing)
        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Val2.LimitHigh", type_cmd, 0.0F, quality, DateTime.MinValue, Nothing)

        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Calc.Alert", type_cmd, False, quality, DateTime.MinValue, Nothing)
        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Calc.LimitLow", type_cmd, 0.0F, quality, DateTime.MinValue, Nothing)
        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Calc.LimitHigh", type_cmd, 0.0F, quality, DateTime.MinValue, Nothing)

        MyTags.Add(deviceSerial & ".MeasuringInfos.Probe" & probe & ".Name", type_cmd, "", quality, DateTime.MinValue, Nothing)

    End Sub

    Private Function GroupMeasurement(ByVal SNR As String, ByVal ID As String, ByVal Available As Boolean, ByVal index As Int32) As eOPC
        Dim ReadOnlyTags As Int32
        Dim Quality As Int16

        Try

            ReadOnlyTags = 1

            If Available = True Then
                Quality = 192
            Else
                Quality = 8
            End If

            ' Relay tags come first, then probe 1, which every device gets, even one whose
            ' DeviceMaxProbeCount is 0.
            AddRelaisTags(SNR, index)

            AddProbeTags(SNR, Available, 1)

            If StrUnit(index).DeviceMaxProbeCount = 1 Then
                Return eOPC.Success
            End If

            AddProbeTags(SNR, Available, 2)

            ' The five DIn tags are added only for IDs "L", "K" and "D", and only for devices with
            ' more than one probe. For example, DeviceMaxProbeCount 3 creates probes 1 to 4 and
            ' returns at the <= 4 check, while 8 creates probes 1 to 7.
            If ID = "L" Or ID = "K" Or ID = "D" Then
                MyTags.Add(SNR & ".MeasuringInfos.DIn.Val0", ReadOnlyTags, False, Quality, DateTime.MinValue, Nothing)
                MyTags.Add(SNR & ".MeasuringInfos.DIn.Val1", ReadOnlyTags, False, Quality, DateTime.MinValue, Nothing)
                MyTags.Add(SNR & ".MeasuringInfos.DIn.Name", ReadOnlyTags, "", Quality, DateTime.MinValue, Nothing)
                MyTags.Add(SNR & ".MeasuringInfos.DIn.Val0.Alert", ReadOnlyTags, False, Quality, DateTime.MinValue, Nothing)
                MyTags.Add(SNR & ".MeasuringInfos.DIn.Val1.Alert", ReadOnlyTags, False, Quality, DateTime.MinValue, Nothing)
            End If

            If StrUnit(index).DeviceMaxProbeCount = 2 Then
                Return eOPC.Success
            End If

            AddProbeTags(SNR, Available, 3)
            AddProbeTags(SNR, Available, 4)

            If StrUnit(index).DeviceMaxProbeCount <= 4 Then
                Return eOPC.Success
            End If

            AddProbeTags(SNR, Available, 5)
            AddProbeTags(SNR, Available, 6)
            AddProbeTags(SNR, Available, 7)

            Return eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Create_Error

        End Try

    End Function

#End Region

#Region "Remove OPC tags"

    Private Function RemoveGroupFile(ByVal SNR As String) As eOPC

        Try
            ' Removes the six tags GroupFile created for the key.
            MyTags = SlikServer1.SLIKTags
            'Remove filetags from OPCsever
            MyTags.Remove(SNR & ".File.ReadInfos")
            MyTags.Remove(SNR & ".File.FileNames")
            MyTags.Remove(SNR & ".File.FileSize")
            MyTags.Remove(SNR & ".File.Status")
            MyTags.Remove(SNR & ".File.WriteTime")
            MyTags.Remove(SNR & ".File.Data")
            Return eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Remove_Error
        End Try

    End Function

    Private Function RemoveGroupDeviceInfo(ByVal SNR As String) As eOPC

        Try
            MyTags = SlikServer1.SLIKTags
            'Remove DeviceInfo from OPCserver
            MyTags.Remove(SNR & ".DeviceInfo.Name")
            MyTags.Remove(SNR & ".DeviceInfo.Address")
            MyTags.Remove(SNR & ".DeviceInfo.SNR")
            MyTags.Remove(SNR & ".DeviceInfo.LastAccess")
            Return eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Remove_Error
        End Try

    End Function

    Private Function RemoveGroupAlert(ByVal SNR As String, ByVal ID As String) As eOPC

        Try
            MyTags = SlikServer1.SLIKTags
            'Remove Alert from OPCServer
            MyTags.Remove(SNR & ".Alert.Measure")

            ' Mirrors GroupAlert's ID branches, so the same tag names are removed.
            If ID = "L" Or ID = "K" Then
                MyTags.Remove(SNR & ".Alert.LowBatt")
                MyTags.Remove(SNR & ".Alert.CompactFlash")
                MyTags.Remove(SNR & ".Alert.PowerSupply")
            ElseIf ID = "g" Then
                MyTags.Remove(SNR & ".Alert.LowBatt")
            End If
            Return eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Remove_Error
        End Try

    End Function


    Private Sub RemoveRelaisTags(ByVal deviceSerial As String, ByVal index As Int32)

        Dim count As Int32

        ' Uses the current DeviceMaxRelaisCount, so only relays 0 to count - 1 are removed.
        For count = 0 To StrUnit(index).DeviceMaxRelaisCount - 1
            MyTags.Remove(deviceSerial & ".RelaisInfos.Relais" & count & ".Value")
            MyTags.Remove(deviceSerial & ".RelaisInfos.Relais" & count & ".SetPoint")
        Next

    End Sub

    Private Sub RemoveProbeTags(ByVal serial As String, ByVal probe As Int32)

        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Val1")
        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Val2")
        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Calc")
        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Unit_Val1")
        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Unit_Val2")
        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Unit_Calc")

        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Val1.Alert")
        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Val1.LimitLow")
        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Val1.LimitHigh")

        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Val2.Alert")
        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Val2.LimitLow")
        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Val2.LimitHigh")

        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Calc.Alert")
        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Calc.LimitLow")
        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Calc.LimitHigh")

        MyTags.Remove(serial & ".MeasuringInfos.Probe" & probe & ".Name")

    End Sub


    Private Function RemoveGroupMeasurement(ByVal SNR As String, ByVal ID As String, ByVal index As Int32) As eOPC

        Try

            MyTags = SlikServer1.SLIKTags

            ' Follows GroupMeasurement's steps in the same order with the same count checks, so
            ' the same probe, DIn and relay names are removed. MyTags is loaded first because the
            ' helpers do not load it.
            RemoveRelaisTags(SNR, index)

            RemoveProbeTags(SNR, 1)

            If StrUnit(index).DeviceMaxProbeCount = 1 Then
                Return eOPC.Success
            End If

            RemoveProbeTags(SNR, 2)

            If ID = "L" Or ID = "K" Or ID = "D" Then

                MyTags.Remove(SNR & ".MeasuringInfos.DIn.Val0")
                MyTags.Remove(SNR & ".MeasuringInfos.DIn.Val1")
                MyTags.Remove(SNR & ".MeasuringInfos.DIn.Name")
                MyTags.Remove(SNR & ".MeasuringInfos.DIn.Val0.Alert")
                MyTags.Remove(SNR & ".MeasuringInfos.DIn.Val1.Alert")

            End If

            If StrUnit(index).DeviceMaxProbeCount = 2 Then
                Return eOPC.Success
            End If

            RemoveProbeTags(SNR, 3)
            RemoveProbeTags(SNR, 4)

            If StrUnit(index).DeviceMaxProbeCount <= 4 Then
                Return eOPC.Success
            End If

            RemoveProbeTags(SNR, 5)
            RemoveProbeTags(SNR, 6)
            RemoveProbeTags(SNR, 7)


            Return eOPC.Success

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eOPC.Remove_Error
        End Try

    End Function

#End Region

#Region "Update HW4 Error"
    ''' <summary>
    ''' Update state if measuring is possible
    ''' </summary>
    ''' <param name="Alert"></param>
    ''' <remarks></remarks>
    Public Sub ActualMonitoring(ByVal Alert As Boolean)
        Dim ReadOnlyTags As Int16 = 192
        Dim ReadWriteAlarm As Int16 = 12

        Try
            MyTags = SlikServer1.SLIKTags
            ' Alert True writes True with quality 12. Alert False writes False with quality 192.
            If Alert Then
                MyTags("HW4Global.Alert.HW4Monitoring").SetVQT(True, ReadWriteAlarm, Now)
            Else
                MyTags("HW4Global.Alert.HW4Monitoring").SetVQT(False, ReadOnlyTags, Now)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Update update tag to update client automaticly the driver can measuring in this point.
    ''' </summary>
    ''' <param name="Alert"></param>
    ''' <remarks></remarks>
    Public Sub ActualSave(ByVal Alert As Boolean)
        Dim ReadOnlyTags As Int16 = 192
        Dim ReadWriteAlarm As Int16 = 12

        Try
            MyTags = SlikServer1.SLIKTags
            ' Same pattern for the save alert: True with quality 12, False with quality 192.
            If Alert Then
                MyTags("HW4Global.Alert.HW4Save").SetVQT(True, ReadWriteAlarm, Now)
            Else
                MyTags("HW4Global.Alert.HW4Save").SetVQT(False, ReadOnlyTags, Now)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Alert tag to check communication with OPC.
    ''' </summary>
    ''' <param name="Alert"></param>
    ''' <remarks></remarks>
    Public Sub ActualException(ByVal Alert As Boolean)
        Dim ReadOnlyTags As Int16 = 192
        Dim ReadWriteAlarm As Int16 = 12

        Try
            MyTags = SlikServer1.SLIKTags
            ' Same pattern for the exception alert. WriteTags calls this with False when a client
            ' acknowledges the tag.
            If Alert Then
                MyTags("HW4Global.Alert.HW4Exception").SetVQT(True, ReadWriteAlarm, Now)
            Else
                MyTags("HW4Global.Alert.HW4Exception").SetVQT(False, ReadOnlyTags, Now)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
#End Region

#Region "SlikServer1_OnRead"
    Private Sub SlikServer1_OnRead(ByVal sender As System.Object, ByVal eventArgs As NDI.SLIKDA.Interop.SLIKServer.OnReadEventArgs) Handles SlikServer1.OnRead

        ' Every requested item is reported as no error, and the overall result as no error. The
        ' handler sets no values itself.
        For Index As Integer = 0 To eventArgs.Count - 1
            eventArgs.Errors(Index) = CInt(NDI.SLIKDA.Interop.SLIKServerResult.slikNoError)
        Next

        eventArgs.Result = CInt(NDI.SLIKDA.Interop.SLIKServerResult.slikNoError)

    End Sub

#End Region

#Region "SlikServer1_OnWrite"

    Private Sub SlikServer1_OnWrite(ByVal sender As System.Object, ByVal eventArgs As NDI.SLIKDA.Interop.SLIKServer.OnWriteEventArgs) Handles SlikServer1.OnWrite

        Try
            ' Any exception from WriteTags marks the whole write as a general error.
            WriteTags(eventArgs.Count, eventArgs.Tags, eventArgs.Values, eventArgs.Errors, eventArgs.Result)

        Catch
            eventArgs.Result = CInt(NDI.SLIKDA.Interop.SLIKServerResult.slikGeneralError)

        End Try

    End Sub

#End Region

#Region "Write Tags"
    ''' <summary>
    ''' WriteTags is a Sub that is used only on HW-PCM. Here in this programm not used tags are Date, Name, Alarms. Datas for mesaurement can be changed are SNR, Address and Relaissettings.
    ''' </summary>
    ''' <param name="Count">Collection of the number of tags</param>
    ''' <param name="Tags">Collection of tags</param>
    ''' <param name="Values">Values of the tags</param>
    ''' <param name="Errors">Returns a NDI.SLIKDA.Interop.SLIKServerErrors Enum Value > NoErrror in all not given tag values</param>
    ''' <param name="Result"></param>
    ''' <remarks></remarks>
    Private Sub WriteTags(ByVal Count As Int32, ByRef Tags() As NDI.SLIKDA.Interop.ISLIKTag, ByRef Values() As Object, ByRef Errors() As Int32, ByRef Result As Int32)
        Dim Value As Object
        Dim TypName As String
        Dim Index As Int16

        MyTags = SlikServer1.SLIKTags

        For Index = 0 To Count - 1
            ' Decimal values are wrapped in CurrencyWrapper so they marshal as COM currency when
            ' stored in the tag.
            If TypeOf Values(Index) Is Decimal Then
                Value = New System.Runtime.InteropServices.CurrencyWrapper(Values(Index))
            Else
                Value = Values(Index)
            End If

            ' Every written value is stored in its tag with quality 192 and a MinValue timestamp
            ' before any special handling below.
            Tags(Index).SetVQT(Value, 192, DateTime.MinValue)

            TypName = Value.GetType.ToString
            Select Case TypName

                Case "System.String"

                    ' Only a string written to a tag whose name contains ".File.Data" starts a
                    ' download. Other strings are just stored.
                    If InStr(Tags(Index).Name.ToString, ".File.Data") = 0 Then Continue For

                    Dim cPuktSum As Byte
                    Dim Name As String
                    Dim Pos As Byte
                    Dim BasisName As String
                    Dim i As Byte
                    ' search for index device tag

                    cPuktSum = 0
                    Name = Tags(Index).Name.ToString
                    ' Counts the dots in the tag name, stopping when there is no dot or the dot is
                    ' leading, then drops two for ".File.Data". The base name is every segment but
                    ' the last two. "Site.Dev.File.Data" has 3 dots, giving 1 and base "Site.Dev";
                    ' "0000012345.File.Data" gives base "0000012345".
                    For i = 0 To 255
                        If Name.IndexOf(".") <= 0 Then Exit For
                        cPuktSum = CByte(cPuktSum + 1)
                        Name = Name.Substring(Name.IndexOf(".") + 1)
                    Next

                    If cPuktSum > 2 Then
                        cPuktSum = CByte(cPuktSum - 2)
                    Else : cPuktSum = 0
                    End If

                    Name = Tags(Index).Name.ToString
                    BasisName = Tags(Index).Name.ToString.Substring(0, Tags(Index).Name.ToString.IndexOf("."))

                    For Pos = 1 To cPuktSum
                        Name = Name.Substring(Name.IndexOf(".") + 1)
                        BasisName = BasisName & "." & Name.Substring(0, Name.IndexOf("."))
                    Next

                    ' Marks the device whose next FileDownLoad call handles this request.
                    tsFileDwnld.SNRDwnld = BasisName

                    ' While the status is 4 (Busy), the stored request string is kept, so a later
                    ' write cannot replace a request not yet handled. The status is set to Busy
                    ' either way.
                    If Not MyTags(BasisName & ".File.Status").Value = 4 Then
                        tsFileDwnld.File = Tags(Index).Value
                    End If

                    MyTags(BasisName & ".File.Data").SetVQT("", 192, Now)
                    MyTags(BasisName & ".File.Status").SetVQT(eOPCDwnld.Busy, 192, Now)

                Case "System.Boolean"

                    ' InStr returns a position, and a non-zero position converts to True. A write
                    ' of any Boolean to one of these global alert tags acknowledges it: the value
                    ' is set to 0, then the matching Actual* call stores False with quality 192.
                    If InStr(Tags(Index).Name.ToString, "HW4Global.Alert.HW4Exception") Then

                        MyTags("HW4Global.Alert.HW4Exception").SetVQT(0, 192, Now)
                        Call ActualException(False)

                    End If

                    If InStr(Tags(Index).Name.ToString, "HW4Global.Alert.HW4Monitoring") Then

                        MyTags("HW4Global.Alert.HW4Monitoring").SetVQT(0, 192, Now)
                        Call ActualMonitoring(False)

                    End If

                    If InStr(Tags(Index).Name.ToString, "HW4Global.Alert.HW4Save") Then

                        MyTags("HW4Global.Alert.HW4Save").SetVQT(0, 192, Now)
                        Call ActualSave(False)

                    End If

            End Select

        Next

        ' Result becomes the first error code that is not no error. If every item reports no
        ' error, Result is no error. With Count 0, Result is left as passed in.
        For Index = 0 To Count - 1
            If Errors(Index) = CInt(NDI.SLIKDA.Interop.SLIKServerResult.slikNoError) Then
                Result = Errors(Index)
            Else
                Result = Errors(Index)
                Exit Sub
            End If
        Next

    End Sub
#End Region

#Region "DwnldStart"

    Public Sub DwnldStart()
        Dim Quality As Int16 = 192

        Try
            ' Waits for ComportIsUsed like UpdateFile, then claims the flag. DwnldFile releases it
            ' in its Finally block. An exception here reports DwnldError and releases the flag.
            Dim TimeOUt As New Timeout(8000)

            While Var.ComportIsUsed = True
                If TimeOUt.Expired Then Exit While
                System.Windows.Forms.Application.DoEvents()
            End While
            If Var.ComportIsUsed = False Then Var.ComportIsUsed = True
            DwnldFile()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            MyTags(tsFileDwnld.SNR & ".File.Data").SetVQT("", Quality, Now)
            MyTags(tsFileDwnld.SNR & ".File.Status").SetVQT(eOPCDwnld.DwnldError, Quality, Now)
            Var.ComportIsUsed = False

        End Try

    End Sub

#End Region

#Region "DwnldFile"
    ''' <summary>
    ''' Download file from hw4 starting with status abs7 if file not found or there is no response data abs 2 is ran in if not succes abs 1 is reported
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DwnldFile()

        Dim sw As System.IO.StreamWriter = Nothing
        Dim Directory() As Command.DirectoryEntry = Nothing
        Dim ComPort As Byte
        Dim Index As Byte
        Dim s As String = ""

        Try

            ' Finds the unit index (held in ComPort) by instrument name in name mode, or by padded
            ' serial otherwise. The index selects the com settings and the event text.
            If StrHW4Set.bOpcMode Then
                For ComPort = 1 To UBound(StrMyUnitDB)
                    If StrMyUnitDB(ComPort).MyData.InstrumentName = tsFileDwnld.SNR Then Exit For
                Next
            Else
                For ComPort = 1 To UBound(StrMyUnitDB)
                    If Trim(StrMyUnitDB(ComPort).MySerieNummer).PadLeft(10, "0"c) = tsFileDwnld.SNR Then Exit For
                Next
            End If

            ' Drops one trailing backslash before Directory.Exists and appends one afterwards, so
            ' "C:\Out\" and "C:\Out" both become "C:\Out\". A missing folder reports PathNotExists
            ' (3).
            If Strings.Right(tsFileDwnld.Path, 1) = "\" Then tsFileDwnld.Path = Mid(tsFileDwnld.Path, 1, Len(tsFileDwnld.Path) - 1)

            If System.IO.Directory.Exists(tsFileDwnld.Path) = False Then
                ExitDwnld.Status = eOPCDwnld.PathNotExists
                ExitDwnld.ExitDwnld = True
                Var.ComportIsUsed = False
                Exit Sub
            Else
                tsFileDwnld.Path = tsFileDwnld.Path & "\"
            End If

            ' A failed directory read reports FileNotFound (2). On success, the entry whose name
            ' equals File supplies Size and leaves Index on that entry for the timestamps set
            ' later.
            If Cmd.ReadDirectory(Var.INI.GetComSettings(ComPort), CChar(" "), tsFileDwnld.Adress, Directory) = Protocol.ComStatus.Success Then

                For Index = 0 To Directory.Length - 1
                    If Directory(Index).FileName = tsFileDwnld.File Then
                        tsFileDwnld.Size = CStr(Directory(Index).Size)
                        Exit For
                    End If
                Next

            Else
                ExitDwnld.Status = eOPCDwnld.FileNotFound
                ExitDwnld.ExitDwnld = True
                Var.ComportIsUsed = False
                Exit Sub
            End If

            ' Path now holds the full target file name.
            tsFileDwnld.Path = tsFileDwnld.Path & tsFileDwnld.File

            If Cmd.DownloadData(Var.INI.GetComSettings(ComPort), CChar(" "), tsFileDwnld.Adress, tsFileDwnld.File, CLng(tsFileDwnld.Size), False, s) = Protocol.ComStatus.Success Then

                Dim FOpcName As String
                Dim ConvertOk As Boolean = True

                FOpcName = tsFileDwnld.Path
                Dim fi As New System.IO.FileInfo(tsFileDwnld.Path)
                If fi.Exists Then fi.Attributes = IO.FileAttributes.Normal
                ' Clears the attribute of an existing file so it can be overwritten. The
                ' downloaded text is written in the system default encoding.
                sw = New System.IO.StreamWriter(tsFileDwnld.Path, False, System.Text.Encoding.Default)
                sw.Write(s)
                sw.Close()
                sw = Nothing

                If FOpcName.IndexOfAny("LOG") <> 0 And tsFileDwnld.Convert Then
                    ' ConvertBinaryFile takes Path ByRef and replaces it with the .XLS name, so
                    ' the events and attributes below refer to the converted file. FOpcName still
                    ' names the raw download, which is deleted only when conversion succeeded.
                    ConvertOk = ConvertBinaryFile(tsFileDwnld.Path)
                End If
                If FOpcName.IndexOfAny("LOG") <> 0 And tsFileDwnld.Convert And ConvertOk Then
                    Kill(FOpcName)
                End If

                ' Writes user events: device name and serial, then for conversions the user if
                ' given and the converted path, then the final path.
                Var.INI.WriteUserEvt(Now, 315, StrUnit(ComPort).sUnitsName & " " & StrUnit(ComPort).sUnitSerialNumber)

                If tsFileDwnld.Convert Then
                    If tsFileDwnld.User <> "" Then Var.INI.WriteUserEvt(Now, 327, tsFileDwnld.User)
                    Var.INI.WriteUserEvt(Now, 326, tsFileDwnld.Path)
                End If

                Var.INI.WriteUserEvt(Now, 314, tsFileDwnld.Path)

                fi = New System.IO.FileInfo(tsFileDwnld.Path)

                ' On success the file gets the creation and write times of its directory entry,
                ' becomes read-only, and Status becomes Success (7). A missing file or failed
                ' conversion gives DwnldError (1).
                If fi.Exists And ConvertOk Then

                    fi.CreationTime = Directory(Index).CreateTime
                    fi.LastWriteTime = Directory(Index).WriteTime
                    fi.Attributes = IO.FileAttributes.ReadOnly
                    ExitDwnld.Status = eOPCDwnld.Success

                Else
                    ExitDwnld.Status = eOPCDwnld.DwnldError
                End If

                ExitDwnld.ExitDwnld = True

            Else
                ExitDwnld.Status = eOPCDwnld.DwnldError
                ExitDwnld.ExitDwnld = True

                If Not sw Is Nothing Then
                    sw.Close()
                    sw = Nothing
                End If

                Var.ComportIsUsed = False

            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ExitDwnld.Status = eOPCDwnld.DwnldError
            ExitDwnld.ExitDwnld = True

        Finally
            If Not sw Is Nothing Then
                sw.Close()
                sw = Nothing
            End If
            ' Always closes the writer and releases ComportIsUsed, so the flag claimed in
            ' DwnldStart is freed on every path.
            Var.ComportIsUsed = False

        End Try

    End Sub

#End Region

#Region "ExtractData"

    Private Function ExtractData(ByRef FileOPC As String, ByRef PathOPC As String, ByRef UserOPC As String, ByRef ConvertFile As Boolean) As Boolean

        Dim itmpSignPos As Int32
        Dim PWOPC As String = ""

        Try
            ' Expects "file;path;convert;user;password", with an optional trailing ";".
            ' "A.DAT;C:\Out;1;User1;pw" gives file "A.DAT", path "C:\Out", convert True ("TRUE" in
            ' any case also works), user "User1" and password "pw". Without ";" after the convert
            ' field, Substring throws and the catch returns False.
            If FileOPC = "" Or FileOPC.LastIndexOfAny(";") <= 2 Then Return False

            Dim tmpStr As String = Trim(FileOPC)

            If tmpStr.EndsWith(";") Then
                tmpStr = tmpStr.Substring(0, tmpStr.LastIndexOfAny(";"))
            End If

            itmpSignPos = tmpStr.IndexOf(";")
            FileOPC = Trim(tmpStr.Substring(0, itmpSignPos))
            tmpStr = tmpStr.Substring(itmpSignPos + 1)
            itmpSignPos = tmpStr.IndexOf(";")
            PathOPC = Trim(tmpStr.Substring(0, itmpSignPos))
            tmpStr = tmpStr.Substring(itmpSignPos + 1)
            itmpSignPos = tmpStr.IndexOf(";")
            Dim ConvertFileString As String = Trim(tmpStr.Substring(0, itmpSignPos))
            ConvertFileString = ConvertFileString.ToUpper()
            If ConvertFileString = "1" Or ConvertFileString = "TRUE" Then
                ConvertFile = True
            Else
                ConvertFile = False
            End If
            tmpStr = tmpStr.Substring(itmpSignPos + 1)
            itmpSignPos = tmpStr.IndexOf(";")
            If itmpSignPos >= 0 Then
                UserOPC = Trim(tmpStr.Substring(0, itmpSignPos))
                If itmpSignPos >= 0 Then
                    ' The password is the rest of the string after the user's ";", so it may
                    ' itself contain ";".
                    PWOPC = Trim(tmpStr.Substring(itmpSignPos + 1))
                End If
            End If

            ' The user check runs last. A rejected user returns False, which FileDownLoad reports
            ' as FalseUser.
            If Not CheckNameOfClient(UserOPC, PWOPC) Then Return False

            Return True

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)

            Return False
        End Try

    End Function

    Private Function CheckNameOfClient(ByVal UsrOPC As String, ByVal PWOPC As String) As Boolean

        Dim LuP As Int32
        Dim NoPWUsers As Int32 = 0

        Try

            ' Counts entries from index 2 whose lCode is 0. If all of them have code 0 and both
            ' name and password are empty, access is granted without credentials. For example,
            ' with five entries, indices 2 to 4 all at 0 gives 3 = 5 - 2, so True.
            For LuP = 2 To StrUser.Length - 1

                If StrUser(LuP).lCode = 0 Then
                    NoPWUsers = NoPWUsers + 1
                End If

            Next

            If StrUser.Length - 2 = NoPWUsers And UsrOPC = "" And PWOPC = "" Then
                Return True
            End If

            ' Scans from index 1. The first matching name with a wrong password returns False at
            ' once. A correct password without OPC rights keeps searching for another entry of the
            ' same name. No match returns the default, False.
            For LuP = 1 To StrUser.Length - 1

                If UsrOPC = StrUser(LuP).sName Then

                    If CheckPassword(LuP, PWOPC) Then
                        If OpcUserAccess(LuP) Then
                            Return True
                        Else
                            Continue For
                        End If
                    Else
                        Return False
                    End If

                End If

            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try

    End Function

    Public Function OpcUserAccess(ByVal IniIndex As Int32) As Boolean

        'mode 8= Allow opc download user access
        Try

            ' Mid is 1-based, so position 9 is the ninth character. "000000001" grants access. A
            ' shorter string gives "" and False.
            If Mid(StrUser(IniIndex).Userright, 9, 1) = "1" Then
                OpcUserAccess = True
            Else
                OpcUserAccess = False
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try

    End Function

    Private Function FillDataIntoLog(ByRef Data() As String) As String

        Dim TmpStr As String = ""
        Dim DaL As Int32

        Try
            DaL = Data.Length
            ' Joins up to five fields, each followed by a tab. The line plus vbCr is kept only
            ' when the first field has 8 or 10 characters; 9 gives "". An empty array makes
            ' Data(0) throw, and the catch returns "".
            If DaL > 0 Then TmpStr = TmpStr & Data(0) & vbTab
            If DaL > 1 Then TmpStr = TmpStr & Data(1) & vbTab
            If DaL > 2 Then TmpStr = TmpStr & Data(2) & vbTab
            If DaL > 3 Then TmpStr = TmpStr & Data(3) & vbTab
            If DaL > 4 Then TmpStr = TmpStr & Data(4) & vbTab

            If Data(0).Length = 8 Or Data(0).Length = 10 Then
                Return TmpStr & vbCr
            Else
                Return ""
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Function is used to convert hw4 file from binary into ASCII file.
    ''' </summary>
    ''' <param name="FileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConvertBinaryFile(ByRef FileName As String) As Boolean

        ' Reads the input twice: first as text lines up to the line starting "[#D]", then as bytes
        ' to check a CRC and read fixed-size records. The output goes to the same folder with the
        ' extension .XLS and holds the header text followed by the converted rows.
        Dim i, iRecordCount As Int32
        Dim sr As System.IO.StreamReader
        Dim ReadStringArray() As String = New String(50) {}
        Dim UnitString() As String
        Dim ProbVal(2) As Boolean
        Dim Probe(5) As Single
        Dim Nu As Int32
        Dim BinBuffer() As Byte = New Byte(1023) {}
        Dim BinArray As Byte
        Dim sw As System.IO.StreamWriter
        Dim SR1 As IO.FileStream = Nothing
        Dim HdString As String = ""
        Dim Path As String = ""
        Dim FileNam As String = ""
        Dim Unit As Command.eUnit
        Dim Unit1 As Command.eUnit
        Dim Unit2 As Command.eUnit

        Try

            ConvertBinaryFile = True

            'open Input File
            sr = New System.IO.StreamReader(FileName, System.Text.Encoding.Default)

            'open Output File
            Path = IO.Path.GetDirectoryName(FileName) & "/"
            ' The output base name is the text before the first dot: "DATA1.BIN" becomes "DATA1",
            ' and "a.b.bin" becomes "a". The existing .XLS attribute is cleared before the writer
            ' truncates the file.
            UnitString = IO.Path.GetFileName(FileName).Split("\"c)
            FileNam = UnitString(UnitString.Length - 1)
            UnitString = FileNam.Split("."c)
            FileNam = UnitString(0)

            Dim fi As New System.IO.FileInfo(Path & FileNam & ".XLS")
            If fi.Exists Then fi.Attributes = IO.FileAttributes.Normal

            sw = New System.IO.StreamWriter(Path & FileNam & ".XLS", False, System.Text.Encoding.Default)

            ReadStringArray(0) = sr.ReadLine()

            ' The first line must start with "[#", or the conversion returns False with the .XLS
            ' already created empty.
            If ReadStringArray(0).StartsWith("[#") = False Then

                sr.Close()
                Return False
            End If

            ' i is still 0 here, so the first line goes into the header text.
            HdString = HdString & ReadStringArray(i) & vbCr
            i = 0

            'Analyze header string
            Do

                'go through the files while reading ...

                i = i + 1
                ReadStringArray(i) = sr.ReadLine()


                ' After a "[#H]" line, the next line is read as a tab-separated heading row, and
                ' iRecordCount holds its field count.
                If ReadStringArray(i).StartsWith("[#H]") And ReadStringArray(i) > "" Then

                    HdString = HdString & ReadStringArray(i) & vbCr
                    i = i + 1
                    ReadStringArray(i) = sr.ReadLine()

                    UnitString = ReadStringArray(i).Split(vbTab)
                    iRecordCount = UnitString.Length
                    'Do nothing at the moment
                End If

                ' The "[#D]" line ends the header. It is kept in HdString, and the array is
                ' trimmed to end on it, which the unit loop below relies on as its stop line.
                If ReadStringArray(i).StartsWith("[#D]") And ReadStringArray(i) > "" Then

                    'data found -> abort

                    sr.Close()
                    ReDim Preserve ReadStringArray(i)

                    HdString = HdString & ReadStringArray(i) & vbCr

                    Exit Do

                End If

                ' The line array grows by 50 when its last slot is reached. Reaching the end of
                ' the stream before "[#D]" makes the conversion fail.
                If i = ReadStringArray.Length - 1 Then
                    ReDim Preserve ReadStringArray(i + 50)
                End If

                If sr.Peek = -1 Then
                    sr.Close()
                    Return False
                End If

                HdString = HdString & ReadStringArray(i) & vbCr

            Loop

            SR1 = New System.IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read)

            'Read in data and test crc
            i = 0

            Do
                ' Reads bytes until the first 0, the text header terminator, is consumed. The next
                ' two bytes are the CRC, low byte first: bytes 0x34 then 0x12 give 0x1234. It must
                ' equal Protocol.CRC16 over the i bytes before the terminator.
                BinArray = SR1.ReadByte

                If BinArray = 0 Then
                    Exit Do
                End If

                BinBuffer(i) = BinArray

                i = i + 1

                If i = BinBuffer.Length Then
                    ReDim Preserve BinBuffer(i + 255)
                End If

            Loop While i < SR1.Length - 2

            'Crc test
            If SR1.ReadByte + 256 * SR1.ReadByte <> Protocol.CRC16(BinBuffer, i) Then
                SR1.Close()
                Return False
            End If

            'read unit settings
            i = -1
            ' Scans header lines from index 0 until the "[#D]" line. Each "[#1]", "[#2]" or "[#3]"
            ' section is followed by three key=value lines: unit, value, second value. The text
            ' after "=" is used.
            Nu = 0

            Dim UnitTyp As String

            Unit = Command.eUnit.UNIT_NONE
            Unit1 = Command.eUnit.UNIT_NONE
            Unit2 = Command.eUnit.UNIT_NONE

            Do

                i = i + 1

                If ReadStringArray(i).StartsWith("[#1]") And ReadStringArray(i) > "" Then

                    UnitString = ReadStringArray(i + 1).Split("="c)
                    UnitTyp = UnitString(1)

                    ' A unit containing "%" selects UNIT_HUMI, anything else UNIT_HUMI_AW. The
                    ' value " -.-" marks the probe as having no value.
                    If UnitTyp.IndexOf("%") > -1 Then
                        Unit1 = Command.eUnit.UNIT_HUMI
                    Else
                        Unit1 = Command.eUnit.UNIT_HUMI_AW
                    End If

                    UnitString = ReadStringArray(i + 2).Split("="c)
                    Probe(0) = RoVal(UnitString(1))

                    If UnitString(1) = " -.-" Then
                        ProbVal(0) = False
                    Else
                        ProbVal(0) = True
                    End If

                    UnitString = ReadStringArray(i + 3).Split("="c)
                    Probe(1) = RoVal(UnitString(1))
                    Nu = Nu + 1
                End If

                If ReadStringArray(i).StartsWith("[#2]") And ReadStringArray(i) > "" Then

                    UnitString = ReadStringArray(i + 1).Split("="c)
                    UnitTyp = UnitString(1)

                    ' A unit containing "C" selects UNIT_C, anything else UNIT_F.
                    If UnitTyp.IndexOf("C") > -1 Then
                        Unit2 = Command.eUnit.UNIT_C
                    Else
                        Unit2 = Command.eUnit.UNIT_F
                    End If

                    UnitString = ReadStringArray(i + 2).Split("="c)
                    Probe(2) = RoVal(UnitString(1))

                    If UnitString(1) = " -.-" Then
                        ProbVal(1) = False
                    Else
                        ProbVal(1) = True
                    End If

                    UnitString = ReadStringArray(i + 3).Split("="c)
                    Probe(3) = RoVal(UnitString(1))
                    Nu = Nu + 1
                End If

                If ReadStringArray(i).StartsWith("[#3]") And ReadStringArray(i) > "" Then

                    UnitString = ReadStringArray(i + 1).Split("="c)
                    UnitTyp = UnitString(1)

                    ' The first matching unit text in this order wins. No match leaves UNIT_NONE.
                    If UnitTyp.IndexOf("°C") > -1 Then
                        Unit = Command.eUnit.UNIT_C
                    ElseIf UnitTyp.IndexOf("°F") > -1 Then
                        Unit = Command.eUnit.UNIT_F
                    ElseIf UnitTyp.IndexOf("hPa") > -1 Then
                        Unit = Command.eUnit.UNIT_hPA
                    ElseIf UnitTyp.IndexOf("in. HG") > -1 Then
                        Unit = Command.eUnit.UNIT_InHG
                    ElseIf UnitTyp.IndexOf("PSI") > -1 Then
                        Unit = Command.eUnit.UNIT_PSI
                    ElseIf UnitTyp.IndexOf("kJ/kg") > -1 Then
                        Unit = Command.eUnit.UNIT_kJkg
                    ElseIf UnitTyp.IndexOf("BTU/lb") > -1 Then
                        Unit = Command.eUnit.UNIT_BTUlb
                    ElseIf UnitTyp.IndexOf("g/m3") > -1 Then
                        Unit = Command.eUnit.UNIT_gm3
                    ElseIf UnitTyp.IndexOf("gr/ft3") > -1 Then
                        Unit = Command.eUnit.UNIT_grft3
                    ElseIf UnitTyp.IndexOf("g/kg") > -1 Then
                        Unit = Command.eUnit.UNIT_gkg
                    ElseIf UnitTyp.IndexOf("gr/lb") > -1 Then
                        Unit = Command.eUnit.UNIT_grlb
                    End If

                    UnitString = ReadStringArray(i + 2).Split("="c)
                    Probe(4) = RoVal(UnitString(1))

                    If UnitString(1) = " -.-" Then
                        ProbVal(2) = False
                    Else
                        ProbVal(2) = True
                    End If

                    UnitString = ReadStringArray(i + 3).Split("="c)
                    Probe(5) = RoVal(UnitString(1))
                    Nu = Nu + 1
                End If

            Loop Until ReadStringArray(i).StartsWith("[#D]") And ReadStringArray(i) > ""

            'read data
            Dim FlBuffer(20) As Byte
            Dim ValString() As String = New String(4) {}
            Dim ConvertErrorCounter As Int32
            i = 0

            Do

                i = i + 1
                ' Records of 21 bytes follow the CRC. A short read ends the loop normally, so
                ' fewer than 21 trailing bytes are ignored.
                If SR1.Read(FlBuffer, 0, 21) < 21 Then
                    ConvertBinaryFile = True
                    Exit Do
                End If

                ' A record that fails to convert is counted. Any failure makes the result False,
                ' but the converted text is still written.
                If Cmd.BinaryEntryToText(FlBuffer, ValString, Unit1, Unit2, Unit) = False Then
                    ConvertErrorCounter = ConvertErrorCounter + 1
                End If

                HdString = HdString & FillDataIntoLog(ValString)

            Loop

            SR1.Close()

            If ConvertErrorCounter > 0 Then
                ConvertBinaryFile = False
            End If

            sw.Write(HdString)

            sw.Close()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        Finally
            If Not sr Is Nothing Then sr.Close()
            If Not SR1 Is Nothing Then SR1.Close()
            If Not sw Is Nothing Then sw.Close()
            sr = Nothing
            sw = Nothing
            ' FileName is set to the .XLS path in Finally, so the caller sees the output name even
            ' when the conversion returned False.
            FileName = Path & FileNam & ".XLS"
        End Try

    End Function

#End Region

#Region "SearchNAme"

    Private Function SearchName(ByVal SNR As String) As String

        Dim Index As Byte

        Try

            ' The caller must pass the padded serial. Returns the name of the first matching unit,
            ' or "" when none matches or on an exception.
            For Index = 1 To UBound(StrMyUnitDB)
                If Trim(StrMyUnitDB(Index).MySerieNummer).PadLeft(10, "0"c) = SNR Then
                    Return StrUnit(Index).sUnitsName
                End If
            Next

            Return ""

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try

    End Function

#End Region

#Region "SearchDouble"

    Public Function SearchDouble(ByVal Name As String) As Boolean

        Dim Index As Byte
        Dim Count As Byte = 0

        Try

            ' Counts exact name matches over all units. Returns False only for exactly one, so
            ' zero matches and any exception also return True.
            For Index = 1 To UBound(StrMyUnitDB)
                If StrUnit(Index).sUnitsName = Name Then
                    Count = Count + 1
                End If
            Next

            If Count = 1 Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return True
        End Try


    End Function

#End Region

#Region "TakeSText And Set Setting Back"

    Private Sub SetBackToIni(ByVal Settings As tsOPCMode)

        Dim Index As Byte

        Try

            ' Locates the unit by padded serial. For the "HW4" names only the ByVal copy changes,
            ' so StrUnit is left untouched.
            For Index = 1 To UBound(StrMyUnitDB)
                If Trim(StrMyUnitDB(Index).MySerieNummer).PadLeft(10, "0"c) = Settings.SNR Then
                    Exit For
                End If
            Next

            If Settings.SNR = "HW4" Or Settings.SNR = "HW4 Offline" Then
                Settings.Measure = False
                Settings.Info = False
                Settings.File = False
                Settings.Alert = False
            Else

                'Settings of the drivers for opc client
                StrUnit(Index).bCreateOpcMeasure = Settings.CreateMeasure
                StrUnit(Index).bCreateOpcInfo = Settings.CreateInfo
                StrUnit(Index).bCreateOpcFile = Settings.CreateFile
                StrUnit(Index).bCreateOpcAlert = Settings.CreateAlert
                StrUnit(Index).bOpcMeasure = Settings.Measure
                StrUnit(Index).bOpcInfo = Settings.Info
                StrUnit(Index).bOpcFile = Settings.File
                StrUnit(Index).bOpcAlert = Settings.Alert
            End If


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub ChangeAllSameNames(ByVal Name As String)

        Dim Index As Byte

        Try

            For Index = 1 To UBound(StrMyUnitDB)

                If StrUnit(Index).sUnitsName = Name Then

                    'Settings of the drivers for opc client
                    StrUnit(Index).bOpcMeasure = False
                    StrUnit(Index).bOpcInfo = False
                    StrUnit(Index).bOpcFile = False
                    StrUnit(Index).bOpcAlert = False
                    ' Passes the unpadded serial with MultiDel True. RemoveTags pads it and finds
                    ' this particular unit by serial instead of by the shared name.
                    RemoveTags(StrUnit(Index).sUnitSerialNumber, True)
                    StrUnit(Index).bCreateOpcMeasure = False
                    StrUnit(Index).bCreateOpcInfo = False
                    StrUnit(Index).bCreateOpcFile = False
                    StrUnit(Index).bCreateOpcAlert = False
                End If

            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

#Region "TakeIni "

    Private Function TakeIni(ByVal SNR As String) As tsOPCMode

        Dim Index As Byte

        Try
            ' The Create flags default to False. For the "HW4" names every flag stays False and ID
            ' stays empty. On an exception SNR and ID are set to "".
            TakeIni.SNR = SNR
            TakeIni.ID = ""

            For Index = 1 To UBound(StrMyUnitDB)

                If Trim(StrMyUnitDB(Index).MySerieNummer).PadLeft(10, "0"c) = SNR Then
                    Exit For
                End If
            Next

            If SNR = "HW4" Or SNR = "HW4 Offline" Then
                TakeIni.Measure = False
                TakeIni.Info = False
                TakeIni.File = False
                TakeIni.Alert = False
            Else
                TakeIni.Measure = StrUnit(Index).bOpcMeasure
                TakeIni.Info = StrUnit(Index).bOpcInfo
                TakeIni.File = StrUnit(Index).bOpcFile
                TakeIni.Alert = StrUnit(Index).bOpcAlert
                TakeIni.CreateAlert = StrUnit(Index).bCreateOpcAlert
                TakeIni.CreateFile = StrUnit(Index).bCreateOpcFile
                TakeIni.CreateInfo = StrUnit(Index).bCreateOpcInfo
                TakeIni.CreateMeasure = StrUnit(Index).bCreateOpcMeasure
                TakeIni.ID = StrUnit(Index).sUnitID
            End If


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)

            TakeIni.SNR = ""
            TakeIni.ID = ""
        End Try

    End Function
#End Region

#Region "Structure"
    ''' <summary>
    ''' Download request state: SNR is the tag key of the device, SNRDwnld the key from the client's
    ''' write, File first the raw request and then the file name, Path the folder and then the full
    ''' path, and Size the byte count as text from the directory.
    ''' </summary>
    Public Structure tsChoosenFile
        Dim SNR As String
        Dim SNRDwnld As String
        Dim Adress As Byte
        Dim File As String
        Dim Size As String
        Dim Path As String
        Dim User As String
        Dim Convert As Boolean
    End Structure

    ''' <summary>
    ''' DwnldFile sets ExitDwnld True on every path it finishes, with Status saying how it ended.
    ''' </summary>
    Public Structure tsExit
        Dim ExitDwnld As Boolean
        Dim Status As eOPCDwnld
    End Structure

    ''' <summary>
    ''' Info, Measure, File and Alert say which groups are wanted. The Create flags say which groups
    ''' exist. CreateTags adds groups wanted but missing, RemoveTags removes groups existing but
    ''' unwanted, and UpdateTags writes groups that are both.
    ''' </summary>
    Public Structure tsOPCMode
        Dim Info As Boolean
        Dim Measure As Boolean
        Dim File As Boolean
        Dim Alert As Boolean
        Dim CreateInfo As Boolean
        Dim CreateMeasure As Boolean
        Dim CreateFile As Boolean
        Dim CreateAlert As Boolean
        Dim SNR As String
        Dim ID As String
        Dim Security As Boolean
    End Structure

#End Region

End Class

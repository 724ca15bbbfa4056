' Drives part of the main form: it numbers units in the device tree, moves units between groups
' through a context menu, asks for a password before quitting, runs the sort commands, and opens
' the download manager and multi-file reports. A device-arrival window message starts a background
' thread that stops monitoring and claims ComportIsUsed under a lock. That thread probes each USB
' port not held by an available unit and passes each new serial number to CheckFoundDevice.
' Unknown devices go to AskAddDevice, which waits out any tree drag-and-drop and then moves to the
' UI thread before asking the user.
Imports IxlaVia.AsciiProtocol
Imports System.IO.Ports
Imports System.Threading
Imports System.Timers
Imports HW4.my
Imports CSharpClasses
Imports MigraDocCore.DocumentObjectModel
Imports System.IO

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Members"

#Region "Delegates"

    Public Delegate Function AddDelegate(ByVal TreeNode As TreeNode) As Integer

#End Region

#End Region

#Region "Classes"

#Region "Enums"

    Private Enum eDeviceStatus
        UNKNOWN
        NOT_AVAILABLE
        AVAILABLE
    End Enum

#End Region

#End Region

#Region "MyTreeView"

    ''' <summary>
    ''' Update unit position.
    ''' </summary>
    Private Sub UpdateUnitPositions(ByVal nodes As TreeNodeCollection)
        ' Numbering restarts at 1 in each collection. For root nodes Single, Net, Single, the two
        ' singles get positions 1 and 2, and the net's own singles count again from 1. Net nodes
        ' are handled in a second pass, so nesting does not disturb the count at this level.
        Try
            Dim iPosInt As Integer = 1
            For Each node As TreeNode In nodes
                ' Tag is read late-bound for FormTypeName and then cast to MyNewChild to find the
                ' unit's index in StrUnit.
                If node.Tag.FormTypeName = "HW4.uCtrlSingle" Then
                    Dim iMemPos As Integer = CType(node.Tag, MyNewChild).iMemPos
                    StrUnit(iMemPos).iUnitPos = iPosInt
                    iPosInt += 1
                End If
            Next
            For Each node As TreeNode In nodes
                If node.Tag.FormTypeName = "HW4.UCtrlNet" Then UpdateUnitPositions(node.Nodes)
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Update all unit positions.
    ''' </summary>
    Private Sub UpdateUnitPositions()
        Try
            UpdateUnitPositions(trvMenu.Nodes)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub cmMoveToGroup_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmMoveToGroup.DropDownOpening
        ' The list is rebuilt on every opening so it shows the current group names.
        cmMoveToGroup.DropDownItems.Clear()

        Dim iGroupCounter As Integer

        Dim removeFromGroupToolStripMenuItem As New ToolStripMenuItem(INI.ReadLanguageFile("[HW4.Main]", "000053"))
        ' Tag 0 marks the remove entry, the same value RemoveFromGroup writes for a unit without a
        ' group.
        removeFromGroupToolStripMenuItem.Tag = 0
        AddHandler removeFromGroupToolStripMenuItem.Click, AddressOf RemoveFromGroup
        cmMoveToGroup.DropDownItems.Add(removeFromGroupToolStripMenuItem)

        ' StrNetz slot 0 is skipped, so a length of 2 or more means at least one real group
        ' exists.
        If StrNetz.Length >= 2 Then
            cmMoveToGroup.DropDownItems.Add("-")

            Dim Ar As New SortedList(Of String, Integer)
            For iGroupCounter = 1 To StrNetz.Length - 1
                ' The index is appended at five digits to keep keys unique, so two groups both
                ' named "Lab" (indices 3 and 5) become "Lab00003" and "Lab00005" instead of making
                ' Add throw. The menu is sorted by this string.
                Ar.Add(StrNetz(iGroupCounter).sNetzName & Format(iGroupCounter, "00000"), iGroupCounter)
            Next

            For Each ii As Integer In Ar.Values
                Dim curMenuEntry As New ToolStripMenuItem(StrNetz(ii).sNetzName)
                ' The tag carries the group's iNetzGroup value, not its array index, and
                ' MoveToGroup stores it as the unit's group.
                curMenuEntry.Tag = StrNetz(ii).iNetzGroup
                AddHandler curMenuEntry.Click, AddressOf MoveToGroup
                cmMoveToGroup.DropDownItems.Add(curMenuEntry)
            Next
        End If
    End Sub

    Private Sub MoveToGroup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' StrTrv_.iMem selects the unit being moved. Its old group is kept so that both the old
        ' and the new net are redrawn.
        Dim groupID As Integer = StrUnit(StrTrv_.iMem).UnitGroupID
        StrUnit(StrTrv_.iMem).UnitGroupID = sender.Tag
        uCtrlNet.InvalidateNet(groupID)
        uCtrlNet.InvalidateNet(StrUnit(StrTrv_.iMem).UnitGroupID)

        setTreeView()
    End Sub

    Private Sub RemoveFromGroup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim groupID As Integer = StrUnit(StrTrv_.iMem).UnitGroupID
        ' Group 0 means the unit belongs to no group. Only the group it left needs redrawing.
        StrUnit(StrTrv_.iMem).UnitGroupID = 0
        uCtrlNet.InvalidateNet(groupID)
        setTreeView()
    End Sub

#End Region

#Region "MenuItem Events"

    Private Sub GeräteKonfigurationstoolToolStripMenuItem_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles GeräteKonfigurationstoolToolStripMenuItem.Click
        ' The tool is looked for in the SW21 folder under the application start path. If the file
        ' is missing, the click does nothing.
        Dim sApp As String = String.Format("{0}/SW21/SW21.exe", System.Windows.Forms.Application.StartupPath)
        If System.IO.File.Exists(sApp) Then
            Process.Start(sApp)
        End If
    End Sub

    Private Function CheckPWBeforeQuit() As Boolean
        ' if no pw avail -> true

        If StrUser.Length <= 2 Then Return True
        Dim liPW As Boolean = False
        ' Users from index 2 onward are searched for any code longer than one character. If none
        ' has one, quitting needs no password.
        For i As Integer = 2 To StrUser.Length - 1
            If StrUser(i).lCode.Length > 1 Then
                liPW = True
                Exit For
            End If
        Next
        If liPW = False Then Return True

        ' A password exists, so quitting needs both the CloseHW4 right and a logged-in name.
        ' Without them the user sees the message below and quitting is refused.
        If meRight(eUserRights.CloseHW4) And sMeName <> "" Then
            If StrHW4Set.bQuitCheckPw = True Then
                Dim dlgPW As New frmCheckKey
                dlgPW.myMod = True
                dlgPW.KeepTitle = True
                dlgPW.TxBName.Enabled = False
                dlgPW.Text = INI.ReadLanguageFile("[form.UserKey]", "000517")
                ' Clicking OK sets the dialog's Logging to 0 before it closes. Any result other
                ' than OK keeps the program open.
                AddHandler dlgPW.BtnOK.Click, Sub() dlgPW.Logging = 0
                If dlgPW.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                    Return False
                Else : Return True
                End If
            Else : Return True
            End If
        Else
            MsgBox(INI.ReadLanguageFile("[form.UserKey]", "000518"), MsgBoxStyle.Exclamation)
            Return False
        End If
    End Function

#End Region

#Region "CONTEXT MENU"

    Private Sub mmSortName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmSortName.Click
        ' Each menu item and its context-menu twin call SetInstrumentSort with the same mode.
        SetInstrumentSort(eTreeSortMode.UnitName)
    End Sub

    Private Sub mmSortType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmSortType.Click
        SetInstrumentSort(eTreeSortMode.UnitType)
    End Sub

    Private Sub mmSortAdress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmSortAdress.Click
        SetInstrumentSort(eTreeSortMode.UnitAddress)
    End Sub

    Private Sub mmSortSerial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmSortSerial.Click
        SetInstrumentSort(eTreeSortMode.UnitSerialNumber)
    End Sub

    Private Sub cmSortName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmSortName.Click
        SetInstrumentSort(eTreeSortMode.UnitName)
    End Sub

    Private Sub cmSortType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmSortType.Click
        SetInstrumentSort(eTreeSortMode.UnitType)
    End Sub

    Private Sub cmSortAdress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmSortAdress.Click
        SetInstrumentSort(eTreeSortMode.UnitAddress)
    End Sub

    Private Sub cmSortSerial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmSortSerial.Click
        SetInstrumentSort(eTreeSortMode.UnitSerialNumber)
    End Sub

#End Region

#Region "USBDETECT"

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The base handler runs first, so normal message processing is never skipped. Only
        ' device-arrival notices go further.
        MyBase.WndProc(m)

        If (m.Msg = UsbNotification.WM_DEVICECHANGE And m.WParam = UsbNotification.DBT_DEVICEARRIVAL) Then
            If StrHW4Set.DisableUSBAutoDetect = False Then
                ' This broadcast message tell us some device is now available
                Dim usblParam = m.GetLParam(GetType(UsbNotification.DEV_BROADCAST_DEVICEINTERFACE))
                Dim dev As UsbNotification.DEV_BROADCAST_DEVICEINTERFACE = usblParam

                Dim sName As String = GetUsbDeviceName(dev)
                ' And binds tighter than Or, so this matches "brasatra" in any case, or a name
                ' containing both "0403" and "6001".
                If sName IsNot Nothing AndAlso _
                (sName.ToLower.Contains("brasatra") Or _
                sName.Contains("0403") And sName.Contains("6001")) Then
                    Dim liDisableUSB As Boolean = StrHW4Set.DisableUSB Or StrHW4Set.DisableUSBAutoDetect
                    Dim liNoRight As Boolean = Not meRight(eUserRights.AddDeleteDevice)
                    ' A search starts only when USB use and auto-detect are both enabled, the user
                    ' may add devices, and no search thread is running. IsBackground keeps the
                    ' thread from holding the process open.
                    If liDisableUSB = False And _
                    liNoRight = False And _
                    USBSearchThread Is Nothing Then
                        Me.USBSearchThread = New System.Threading.Thread(AddressOf SearchNewUSBPorts)
                        Me.USBSearchThread.IsBackground = True
                        Me.USBSearchThread.Start()
                    End If
                End If
            End If
        End If
    End Sub

    Private Function GetUsbDeviceName(ByVal dev As UsbNotification.DEV_BROADCAST_DEVICEINTERFACE) As String
        ' The interface name is split at '#'. For "\\?\USB#A#B#{...}" this gives device type "USB"
        ' from after the "?\", sub type "A" and serial "B", which together point at the device's
        ' Enum key under HKLM.
        Dim SplitList() As String = dev.Name.Split(New Char() {CChar("#")})

        If SplitList.Length >= 3 Then
            Dim deviceType As String = Nothing
            Dim subDeviceType As String = Nothing
            Dim uniqueSerialNumber As String = Nothing

            ' If "?\" is absent, IndexOf returns -1 and +2 makes the substring start at 1, so only
            ' the first character is dropped.
            deviceType = SplitList(0).Substring(SplitList(0).IndexOf("?\") + 2)
            subDeviceType = SplitList(1)
            uniqueSerialNumber = SplitList(2)

            Dim regPath As String = String.Format("SYSTEM\CurrentControlSet\Enum\{0}\\{1}\\{2}", deviceType, subDeviceType, uniqueSerialNumber)
            Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(regPath)

            If regKey IsNot Nothing Then
                Dim friendlyName = regKey.GetValue("FriendlyName")
                Dim deviceDesc = regKey.GetValue("DeviceDesc")
                regKey.Close()

                ' FriendlyName is preferred over DeviceDesc. With fewer than three parts or no
                ' registry key, the function ends without a Return and yields Nothing.
                If friendlyName IsNot Nothing Then
                    Return friendlyName.ToString()
                ElseIf deviceDesc IsNot Nothing Then
                    Return deviceDesc.ToString()
                Else
                    Return Nothing
                End If
            End If
        End If
    End Function

    Private Sub SearchNewUSBPorts()
        Dim bOwnsPort As Boolean = False
        Try
            ' Monitoring is stopped first so the detectors below can open the ports.
            AbortMonitoring()

            Dim bEntered As Boolean = False
            ' Reading and setting ComportIsUsed under one lock lets exactly one caller claim the
            ' ports. A caller that finds them taken leaves, and bOwnsPort stays False so that
            ' caller does not release a claim it never made.
            SyncLock Me
                bEntered = ComportIsUsed
                If ComportIsUsed = False Then ComportIsUsed = True
            End SyncLock
            If bEntered = True Then Exit Sub
            bOwnsPort = True

            Dim lsPorts As List(Of String) = Cmd.GetUSBPorts()
            Dim ldSerials As New List(Of String)

            For Each sPort As String In lsPorts
                Dim liAvailable As Boolean = False
                For i As Integer = 1 To StrUnit.Length - 1
                    ' A port is skipped when an available unit on interface 1 already has that
                    ' address.
                    If StrUnit(i).iUnitInterface = 1 AndAlso StrUnit(i).sUnitInterfaceAdr = sPort AndAlso StrUnit(i).bAvailable Then
                        liAvailable = True
                        Exit For
                    End If
                Next

                If liAvailable = False Then
                    Dim data As New Command.tsInstrument
                    Dim comData As New Protocol.tsCommSettings
                    comData.InterfaceType = Protocol.eInterface.USB
                    comData.Baudrate = 19200
                    comData.USB_ID = sPort

                    ' Detection order: SearchIxlaVia, then SearchAZHLDevice, then
                    ' DetectInstrument at 19200 and at 57600. Each step runs only if the previous
                    ' ones failed.
                    Dim eRet As eCODE = SearchIxlaVia(Global.IxlaVia.Communication.ePortType.USB, comData.USB_ID, data)
                    ' When the first search reports serial "LDP", it waits 2 seconds and searches
                    ' again once.
                    If eRet = eCODE.SUCCESS And data.SerialNumber = "LDP" Then
                        Thread.Sleep(2000)
                        eRet = SearchIxlaVia(Global.IxlaVia.Communication.ePortType.USB, comData.USB_ID, data)
                    End If

                    If eRet <> eCODE.SUCCESS Then
                        eRet = SearchAZHLDevice(Global.IxlaVia.Communication.ePortType.USB, comData.USB_ID, data)
                    End If

                    If eRet <> eCODE.SUCCESS Then
                        eRet = Cmd.DetectInstrument(comData, " "c, 255, data)
                        If eRet = eCODE.SUCCESS Then
                            data.DeviceTypeName = GetDefaultDeviceName(data.ID, data.DeviceType)
                        End If

                        If eRet <> eCODE.SUCCESS Then
                            comData.Baudrate = 57600
                            eRet = Cmd.DetectInstrument(comData, " "c, 255, data)
                            If eRet = eCODE.SUCCESS Then
                                data.DeviceTypeName = GetDefaultDeviceName(data.ID, data.DeviceType)
                            End If
                        End If
                    End If

                    If eRet = eCODE.SUCCESS Then
                        ' ldSerials stops one instrument seen on two ports from being offered
                        ' twice in the same scan.
                        If Not ldSerials.Contains(data.SerialNumber) Then
                            ldSerials.Add(data.SerialNumber)
                            CheckFoundDevice(comData, data)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex)
        Finally
            ' The claim is released only by the thread that made it. USBSearchThread is cleared in
            ' every case so a later device arrival can start a new search.
            If bOwnsPort Then ComportIsUsed = False
            USBSearchThread = Nothing
        End Try
    End Sub

    Private Sub CheckFoundDevice(ByVal comData As Protocol.tsCommSettings, ByVal data As Command.tsInstrument)
        Dim bSearched As Boolean = False
        For i As Integer = 1 To StrUnit.Length - 1
            ' Units are matched by serial number. A known unit on interface 1 takes the new port
            ' address, which covers a device plugged back in on a different port.
            If StrUnit(i).sUnitSerialNumber = data.SerialNumber Then
                If StrUnit(i).iUnitInterface = 1 Then
                    StrUnit(i).sUnitInterfaceAdr = comData.USB_ID
                End If
                bSearched = True
                Exit For
            End If
        Next

        If bSearched = False Then
            AskAddDevice(comData, data)
        End If
    End Sub

    Private Sub AskAddDevice(ByVal com As Protocol.tsCommSettings, ByVal data As Command.tsInstrument)
        ' Under license 20, only devices with ID "F" and type 5, 120 or 121 are offered. All
        ' others return here without asking.
        If StrLiscense.ByLiscenseID = 20 Then
            Dim liRes1 As Boolean = (data.ID = "F") And (data.DeviceType = 5 Or data.DeviceType = 120 Or data.DeviceType = 121)
            Dim liRes2 As Boolean = (data.ID = "a")
            If liRes1 = False Or liRes2 = True Then Exit Sub
        End If

        ' On a worker thread it waits until tree drag-and-drop ends, then repeats the call on the
        ' UI thread. On the UI thread during a drag it starts a thread that takes that waiting
        ' path, so the UI is not blocked.
        If Me.InvokeRequired Then
            Do Until trvMenu.DragDropActive = False
                Thread.Sleep(500)
            Loop
            Me.Invoke(Sub() AskAddDevice(com, data))
        Else
            If trvMenu.DragDropActive Then
                Dim tr As New Threading.Thread(Sub() AskAddDevice(com, data))
                tr.Start()
            Else
                Dim msgTitle As String = String.Format("{0} [{1}]", _
                                                       INI.ReadLanguageFile("[HW4.Main]", "000900"), _
                                                       data.DeviceTypeName)
                Dim lis As New List(Of String)
                lis.Add(INI.ReadLanguageFile("[HW4.Main]", "000901"))
                lis.Add("")
                lis.Add(INI.ReadLanguageFile("[HW4.Main]", "000902"))
                lis.Add(String.Format("    {0} {1}", INI.ReadLanguageFile("[HW4.Main]", "000903"), data.SerialNumber))
                lis.Add(String.Format("    {0} {1}", INI.ReadLanguageFile("[HW4.Main]", "000904"), data.InstrumentName))

                If MsgBox(String.Join(Environment.NewLine, lis.ToArray), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, msgTitle) = MsgBoxResult.Yes Then
                    Dim comData As New Protocol.tsCommSettings
                    ' The new unit keeps the baud rate detection succeeded with, either 19200 or
                    ' 57600, and is flagged MasterOnly.
                    comData.MasterOnly = True
                    comData.USB_ID = com.USB_ID
                    comData.Baudrate = com.Baudrate
                    comData.InterfaceType = Protocol.eInterface.USB

                    AddUnit(comData, data, True)
                End If
            End If
        End If
    End Sub

    Private Sub CheckShowConfigDialog()
        Try
            ' Only the first available unit with the fast-config flag is handled in each call,
            ' because the loop exits after asking. The flag is cleared on curUnit before the
            ' question is shown.
            For i As Integer = 1 To StrUnit.Length - 1
                Dim curUnit As DeviceSettings = StrUnit(i)
                If curUnit.ShowFastConfigDialog AndAlso _
                   curUnit.bAvailable Then
                    curUnit.ShowFastConfigDialog = False

                    Dim sCaption As String = INI.ReadLanguageFile("[form.frmFastConfLogger]", "001000")
                    ' sUnitType is converted to an integer for the default-name lookup. The serial
                    ' number is added to the title.
                    Dim sMessageTitle As String = String.Format("{0}: {1}", GetDefaultDeviceName(curUnit.sUnitID, CInt(curUnit.sUnitType)), _
                                                                curUnit.sUnitSerialNumber)

                    If MsgBox(sCaption, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, sMessageTitle) = MsgBoxResult.Yes Then
                        Dim dlgFastConfig As New frmFastConfLogger(i)
                        dlgFastConfig.ShowDialog()
                    End If

                    Exit For
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex)
        End Try
    End Sub

#End Region

#Region "Download Manager"

    Private Sub StartDownloadManager()
        Dim frmDM As New frmDownloadManager
        ' The download manager raises ComPortRequest before it needs the port, and the handler
        ' stops monitoring so the port is free.
        AddHandler frmDM.ComPortRequest, AddressOf frmDownloadManager_ComPortRequest
        frmDM.ShowDialog()

    End Sub

    Private Sub frmDownloadManager_ComPortRequest()
        AbortMonitoring()
    End Sub

#End Region

#Region "Create Reports"

    Private Sub CreateReport()
        Dim dlg As New OpenFileDialog
        dlg.Filter = "*.XLS; *.LOG|*.XLS;*.LOG"
        dlg.Multiselect = True

        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim logs As New List(Of frmViewData2.LogFile)
            For Each sFileName As String In dlg.FileNames
                ' The extension match ignores case. Other files and files without data are
                ' skipped; a file that fails to open shows the reader's message.
                If System.IO.Path.GetExtension(sFileName).ToLower.Equals(".xls") Then
                    Dim res As frmViewData2.OpenLogfileResult = frmViewData2.OpenXLSCSVFile(sFileName)
                    If res.OpenOkay AndAlso res.Data.Count > 0 Then logs.AddRange(res.Data)
                    If Not res.OpenOkay Then MsgBox(res.ErrorMsg)
                ElseIf System.IO.Path.GetExtension(sFileName).ToLower.Equals(".log") Then
                    Dim res As frmViewData2.OpenLogfileResult = frmViewData2.OpenBinaryFile(sFileName)
                    If res.OpenOkay AndAlso res.Data.Count > 0 Then logs.AddRange(res.Data)
                    If Not res.OpenOkay Then MsgBox(res.ErrorMsg)
                End If
            Next

            If logs.Count > 0 Then
                ' Every log record from all the chosen files becomes one SingleReport, and the
                ' reports are joined into a single multi-report.
                Dim multiReport As New DataReport()
                For Each l As frmViewData2.LogFile In logs
                    multiReport.Reports.Add(SingleReport.CreateFromLogFile(l))
                Next
                multiReport.CreateMultiReport()

                Dim cr As New frmCreateReport()
                cr.SetData(multiReport)
                ' The chart scale spans the full date range, and full scale is forced because no
                ' chart view supplies its own scale.
                cr.SetChartScale(Date.MinValue, Date.MaxValue)
                cr.rbUseChartScale.Enabled = False
                cr.rbUseFullScale.Checked = True

                cr.ShowDialog()
            End If
        End If
    End Sub

#End Region

End Class

' Device discovery for the main form: it finds instruments on USB ports, on an Ethernet gateway at
' an IP address the user enters, or at given bus addresses, and merges what it finds into the
' StrUnit unit table. SearchNodes and SearchAC3011 fill a tsCommSettings record and pass it to
' SearchRS485. That method marks the addresses already taken on the port, runs a frmNetSearch
' scan, then updates matching StrUnit entries or calls AddUnit for new ones before the views are
' refreshed. Var.ComportIsUsed serves as a busy flag around the USB search. MonitoringTime is
' pushed two minutes ahead during a scan and set to three seconds ahead when the scan ends.
' SearchDigiDevice parses the text output of two external discovery tools, while SearchIxlaVia,
' SearchAZHLDevice and ReadDeviceTypeName probe a single device and fill a tsInstrument record.
Imports System.Threading
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports IxlaVia

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Search "

    ''' <summary>
    ''' Scans every detected USB port for bus instruments with a fixed 19200 8N1 line setup, then
    ''' refreshes the unit positions, tree view and picture once all ports are done. AddDevice is
    ''' passed through, so unknown instruments are added to StrUnit only when it is True.
    ''' </summary>
    Private Sub SearchNodes(ByVal AddDevice As Boolean)
        Dim i As Integer

        Dim MySettings As New Protocol.tsCommSettings
        Dim PortList As List(Of String)
        Dim bIsUsed As Boolean

        Try
            AbortMonitoring()
            ' The test and the set of ComportIsUsed happen inside one SyncLock, so two callers
            ' that take this lock cannot both find it free. bIsUsed keeps the old value, and when
            ' it was already True the whole search is skipped without any message.
            SyncLock Me
                bIsUsed = Var.ComportIsUsed
                If Not Var.ComportIsUsed Then Var.ComportIsUsed = True
            End SyncLock
            If Not bIsUsed Then
                'Add all detected USB ports to the list beeing searched
                PortList = Cmd.GetUSBPorts()
                ' GetUSBPorts may return Nothing; then no port is searched, but the flag is still
                ' cleared and the views are still refreshed below.
                If PortList IsNot Nothing Then
                    For i = 0 To PortList.Count - 1
                        ' A port entry of "0" is skipped rather than searched.
                        If PortList(i) <> "0" Then
                            ' All settings are assigned again on every pass, so no value left from
                            ' an earlier port's search can carry into the next one.
                            MySettings.Baudrate = "19200"
                            MySettings.DataBits = "8"
                            MySettings.StopBits = "1"
                            MySettings.Parity = "none"
                            MySettings.MasterOnly = True
                            MySettings.Retry = True
                            MySettings.InterfaceType = Protocol.eInterface.USB
                            MySettings.USB_ID = PortList.Item(i)
                            ' HasMaster False selects the down-the-line node search in
                            ' SearchRS485, so matched units get this USB port as their own
                            ' interface.
                            SearchRS485(MySettings, AddDevice, False)
                        End If
                    Next
                End If
                ' The flag is released here on success and again in the Catch, so an exception
                ' during the scan does not leave it set.
                Var.ComportIsUsed = False
                ToolStripStatusLabel1.Text = ""
                UpdateUnitPositions()
                UpdateTreeviewNode()
                refreshTrvPic()
            End If
        Catch ex As Exception
            Var.ComportIsUsed = False
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the user for an IP address and searches the gateway there over Ethernet on port 2101,
    ''' with the same 19200 8N1 settings as the USB search. Cancelling the dialog skips the search
    ''' and only disposes the dialog.
    ''' </summary>
    Private Sub SearchAC3011(ByVal AddDevice As Boolean)
        Dim dlgEnterIP As frmEnterIP
        Dim sIP As String
        Dim MySettings As New Protocol.tsCommSettings

        Try
            dlgEnterIP = New frmEnterIP
            dlgEnterIP.ShowDialog()
            If dlgEnterIP.DialogResult = Windows.Forms.DialogResult.OK Then
                sIP = dlgEnterIP.GetIPAddress()
                ' add AC3011 to network
                MySettings.Baudrate = "19200"
                MySettings.DataBits = "8"
                MySettings.StopBits = "1"
                MySettings.Parity = "none"
                MySettings.MasterOnly = True
                MySettings.Retry = True
                MySettings.InterfaceType = Protocol.eInterface.ETHERNET
                MySettings.IP_Address = sIP
                MySettings.IP_Port = 2101
                SearchRS485(MySettings, AddDevice, False)
                ToolStripStatusLabel1.Text = ""
                UpdateUnitPositions()
                UpdateTreeviewNode()
                refreshTrvPic()
            End If
            dlgEnterIP.Dispose()
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs two external discovery programs with /discover, collects the IP and MAC address of each
    ''' device they report into IPAdresses and MACAdresses, and returns how many entries were
    ''' filled. The caller's arrays are replaced or resized with ReDim only when a count above zero
    ''' is read.
    ''' </summary>
    Private Function SearchDigiDevice(ByRef IPAdresses As String(), ByRef MACAdresses As String()) As Integer
        Dim iCount As Integer
        Dim a As Integer
        Dim b As Integer

        Dim MyProcess As New Process()
        Dim ProcessStartInfo As ProcessStartInfo
        Dim sNotFound As String()

        Try
            ProcessStartInfo = New ProcessStartInfo("dgdcprog.exe", "/discover")
            ' RedirectStandardOutput requires UseShellExecute to be False, and ReadToEnd then
            ' waits until the program's output ends.
            ProcessStartInfo.UseShellExecute = False
            ProcessStartInfo.RedirectStandardOutput = True
            ProcessStartInfo.CreateNoWindow = True
            MyProcess.StartInfo = ProcessStartInfo
            MyProcess.Start()
            Dim myOutput As String = MyProcess.StandardOutput.ReadToEnd
            MyProcess.Close()

            ' The output is split on line feeds only. The code expects an empty last element, the
            ' device count on the line before it, one more line above that, and then the device
            ' lines read upward from Length - 4. Example: 9 elements and a count of 2 put the
            ' count at index 7 and the devices at indexes 5 and 4.
            sNotFound = myOutput.Split(vbLf)
            iCount = Val(sNotFound(sNotFound.Length - 2))

            If iCount > 0 Then
                ReDim IPAdresses(iCount - 1)
                ReDim MACAdresses(iCount - 1)
                For a = 0 To iCount - 1
                    ' Each device line is read as fixed columns: characters 0 to 16 give the IP
                    ' address and 19 to 35 the MAC address, both trimmed. A line shorter than that
                    ' throws and ends the search in the Catch.
                    IPAdresses(a) = sNotFound(sNotFound.Length - 4 - a).Substring(0, 17).Trim()
                    MACAdresses(a) = sNotFound(sNotFound.Length - 4 - a).Substring(19, 17).Trim()
                Next
            End If


            ' The same Process object is reused for the second tool after Close. Its count is
            ' added to the first tool's count, and its lines are read with the same layout.
            ProcessStartInfo = New ProcessStartInfo("netosprog.exe", "/discover")
            ProcessStartInfo.UseShellExecute = False
            ProcessStartInfo.RedirectStandardOutput = True
            ProcessStartInfo.CreateNoWindow = True
            MyProcess.StartInfo = ProcessStartInfo
            MyProcess.Start()
            Dim myOutput_os As String = MyProcess.StandardOutput.ReadToEnd
            MyProcess.Close()

            sNotFound = myOutput_os.Split(vbLf)

            iCount += Val(sNotFound(sNotFound.Length - 2))
            If iCount > 0 Then
                ReDim Preserve IPAdresses(iCount - 1)
                ReDim Preserve MACAdresses(iCount - 1)
                ' a continues from where the first loop stopped, which is the first count or 0 if
                ' that loop never ran, so the second tool's devices are appended after the first.
                ' b counts the second output's lines from the bottom, starting at 0. Example: 2
                ' devices from the first tool and 1 from the second fill indexes 0 and 1, then
                ' index 2 from line Length - 4 of the second output.
                For a = a To iCount - 1
                    IPAdresses(a) = sNotFound(sNotFound.Length - 4 - b).Substring(0, 17).Trim()
                    MACAdresses(a) = sNotFound(sNotFound.Length - 4 - b).Substring(19, 17).Trim()
                    b += 1
                Next
            End If

        Catch ex As ThreadAbortException
        Catch ex As Exception
            ' a counts the entries written before the failing line. It is 0 when the first tool
            ' fails before its loop, and the first tool's count when the second tool fails before
            ' its loop. A ThreadAbortException skips this step and returns iCount as it stands.
            iCount = a
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        ' On an error the count found so far is still returned, so the count matches the entries
        ' already filled.
        Return iCount
    End Function

    ''' <summary>
    ''' Runs one bus search on the port described by Settings and merges the instruments found into
    ''' StrUnit. HasMaster selects the cluster search or the down-the-line node search. It also
    ''' decides how matched units are wired: behind a master as COM with no own address, or on the
    ''' port itself. AddDevice controls whether unknown instruments are added through AddUnit.
    ''' </summary>
    Private Sub SearchRS485(ByVal Settings As Protocol.tsCommSettings, ByVal AddDevice As Boolean, ByVal HasMaster As Boolean)
        Dim lvitem As ListViewItem
        Dim MyInstr As Command.tsInstrument
        Dim i As Integer
        Dim dlgNetSearch As frmNetSearch
        ' Indexes 0 to 64 of bAddress mark the bus addresses already occupied on this port, and
        ' the search dialog receives this array.
        Dim bAddress(64) As Boolean
        ' Port defaults to "1" and is replaced by the COM port, USB ID or IP address, so it can be
        ' compared with each unit's sMasterInterfaceAdr.
        Dim Port As String = "1"
        Try
            Settings.MasterOnly = False
            ' MonitoringTime is moved two minutes ahead for the length of the search and set to
            ' three seconds ahead when the search finishes or fails.
            MonitoringTime = Now.AddMinutes(2)
            If Settings.InterfaceType = Protocol.eInterface.SERIALPORT Then
                Port = Settings.CommPort
            End If
            If Settings.InterfaceType = Protocol.eInterface.USB Then
                Port = Settings.USB_ID
            End If
            If Settings.InterfaceType = Protocol.eInterface.ETHERNET Then
                Port = Settings.IP_Address
            End If
            For i = 1 To UBound(StrUnit)
                ' Only units that have no interface address of their own, use the same interface
                ' type and port, and have an address below 65 are marked. The address bound keeps
                ' the index inside bAddress.
                If StrUnit(i).sUnitInterfaceAdr = "" AndAlso StrUnit(i).iMasterInterface = Settings.InterfaceType AndAlso StrUnit(i).sMasterInterfaceAdr = Port AndAlso StrUnit(i).byUnitAddress < 65 Then
                    bAddress(StrUnit(i).byUnitAddress) = True
                End If
            Next
            dlgNetSearch = New frmNetSearch
            dlgNetSearch.Owner = Me
            If HasMaster Then
                dlgNetSearch.SearchRS485(Settings, bAddress)                        'binary search on cluster
            Else
                dlgNetSearch.SearchRS485Nodes(Settings, bAddress)                        'down the line search
            End If
            ' Each row of the dialog's result list is one instrument. Its Tag is read late-bound
            ' for Baudrate, ID and DeviceType.
            For Each lvitem In dlgNetSearch.ListView1.Items
                ' A non-empty baud rate in the row replaces Settings.Baudrate, and the new value
                ' stays for all later rows and for AddUnit.
                If lvitem.Tag.Baudrate > "" Then
                    Settings.Baudrate = lvitem.Tag.Baudrate
                End If
                ' Val reads only the leading number of the row text, so a trailing "*" marker does
                ' not disturb the address.
                MyInstr.Address = Val(lvitem.Text)
                MyInstr.SerialNumber = lvitem.SubItems(1).Text
                MyInstr.InstrumentName = lvitem.SubItems(2).Text
                MyInstr.ID = lvitem.Tag.ID
                MyInstr.DeviceType = lvitem.Tag.DeviceType
                ' A unit is matched by serial number and ID. When no entry matches, the loop ends
                ' with i one past UBound(StrMyUnitDB), and that value is the test used after the
                ' loop to add a new unit.
                For i = 1 To UBound(StrMyUnitDB)
                    If MyInstr.SerialNumber = StrUnit(i).sUnitSerialNumber And MyInstr.ID = StrUnit(i).sUnitID Then
                        ' Rows without "*" get their whole connection rewritten, while rows with
                        ' "*" only get a new bus address.
                        If Not lvitem.Text.EndsWith("*") Then
                            'nicht am Cluster angesteckt
                            StrUnit(i).iMasterInterface = Settings.InterfaceType
                            If Settings.InterfaceType = Protocol.eInterface.SERIALPORT Then
                                StrUnit(i).sMasterInterfaceAdr = Settings.CommPort
                            End If
                            If Settings.InterfaceType = Protocol.eInterface.USB Then
                                StrUnit(i).sMasterInterfaceAdr = Settings.USB_ID
                            End If
                            If Settings.InterfaceType = Protocol.eInterface.ETHERNET Then
                                StrUnit(i).sMasterInterfaceAdr = Settings.IP_Address
                            End If
                            StrUnit(i).byUnitAddress = MyInstr.Address
                            StrUnit(i).bAvailable = True    'Hier bleiben
                            StrUnit(i).sUnitBaudrate = Settings.Baudrate    'power is suitable to set the baudrate, this statement may be superfluous
                            If HasMaster Then
                                StrUnit(i).iUnitInterface = Protocol.eInterface.COM
                                StrUnit(i).sUnitInterfaceAdr = ""
                            Else
                                StrUnit(i).sUnitInterfaceAdr = StrUnit(i).sMasterInterfaceAdr
                                StrUnit(i).iUnitInterface = Settings.InterfaceType
                                ' In a node search that found a single instrument, the master
                                ' address is cleared, so the unit is kept only under its own
                                ' interface address.
                                If dlgNetSearch.ListView1.Items.Count = 1 Then
                                    StrUnit(i).sMasterInterfaceAdr = ""
                                End If
                            End If
                        Else
                            'but already connected to cluster -> update address
                            StrUnit(i).byUnitAddress = MyInstr.Address
                        End If
                        Exit For
                    End If
                Next
                ' The new unit is added with a third argument of True only for node searches. When
                ' a node search found several instruments, the last StrUnit entry then gets its
                ' own interface address copied into sMasterInterfaceAdr, the reverse of the
                ' single-instrument case above.
                If AddDevice AndAlso i = UBound(StrMyUnitDB) + 1 Then
                    AddUnit(Settings, MyInstr, Not HasMaster)
                    If Not HasMaster And dlgNetSearch.ListView1.Items.Count > 1 Then
                        StrUnit(StrUnit.Length - 1).sMasterInterfaceAdr = StrUnit(StrUnit.Length - 1).sUnitInterfaceAdr
                    End If
                End If
            Next

            dlgNetSearch.Close()
            MonitoringTime = Now.AddSeconds(3)
        Catch ex As Exception
            ' The dialog is closed and disposed here only if it was created before the failure.
            If dlgNetSearch IsNot Nothing Then
                dlgNetSearch.Close()
                dlgNetSearch.Dispose()
            End If
            MonitoringTime = Now.AddSeconds(3)
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Works like SearchRS485, with three differences. The dialog's SearchRS485_2 scan is limited
    ''' to searchAddresses. Matched units are always set behind a master, with interface COM and no
    ''' own address. Every instrument not found in StrUnit is added through AddUnit with a False
    ''' third argument, with no AddDevice switch.
    ''' </summary>
    Private Sub SearchRS485_2(ByVal settings As Protocol.tsCommSettings, ByVal searchAddresses As List(Of Integer))
        Dim lvitem As ListViewItem
        Dim MyInstr As Command.tsInstrument
        Dim i As Integer
        Dim dlgNetSearch As frmNetSearch
        Dim bAddress(64) As Boolean
        Dim Port As String = "1"
        Try
            settings.MasterOnly = False
            MonitoringTime = Now.AddMinutes(2)
            If settings.InterfaceType = Protocol.eInterface.SERIALPORT Then
                Port = settings.CommPort
            End If
            If settings.InterfaceType = Protocol.eInterface.USB Then
                Port = settings.USB_ID
            End If
            If settings.InterfaceType = Protocol.eInterface.ETHERNET Then
                Port = settings.IP_Address
            End If
            For i = 1 To UBound(StrUnit)
                If StrUnit(i).sUnitInterfaceAdr = "" AndAlso StrUnit(i).iMasterInterface = settings.InterfaceType AndAlso StrUnit(i).sMasterInterfaceAdr = Port AndAlso StrUnit(i).byUnitAddress < 65 Then
                    bAddress(StrUnit(i).byUnitAddress) = True
                End If
            Next
            dlgNetSearch = New frmNetSearch
            dlgNetSearch.Owner = Me
            dlgNetSearch.SearchRS485_2(settings, bAddress, searchAddresses)
            For Each lvitem In dlgNetSearch.ListView1.Items
                If lvitem.Tag.Baudrate > "" Then
                    settings.Baudrate = lvitem.Tag.Baudrate
                End If
                MyInstr.Address = Val(lvitem.Text)
                MyInstr.SerialNumber = lvitem.SubItems(1).Text
                MyInstr.InstrumentName = lvitem.SubItems(2).Text
                MyInstr.ID = lvitem.Tag.ID
                MyInstr.DeviceType = lvitem.Tag.DeviceType
                For i = 1 To UBound(StrMyUnitDB)
                    If MyInstr.SerialNumber = StrUnit(i).sUnitSerialNumber And MyInstr.ID = StrUnit(i).sUnitID Then
                        If Not lvitem.Text.EndsWith("*") Then
                            'nicht am Cluster angesteckt
                            StrUnit(i).iMasterInterface = settings.InterfaceType
                            If settings.InterfaceType = Protocol.eInterface.SERIALPORT Then
                                StrUnit(i).sMasterInterfaceAdr = settings.CommPort
                            End If
                            If settings.InterfaceType = Protocol.eInterface.USB Then
                                StrUnit(i).sMasterInterfaceAdr = settings.USB_ID
                            End If
                            If settings.InterfaceType = Protocol.eInterface.ETHERNET Then
                                StrUnit(i).sMasterInterfaceAdr = settings.IP_Address
                            End If
                            StrUnit(i).byUnitAddress = MyInstr.Address
                            StrUnit(i).bAvailable = True    'Hier bleiben
                            StrUnit(i).sUnitBaudrate = settings.Baudrate    'power is suitable to set the baudrate, this statement may be superfluous
                            StrUnit(i).iUnitInterface = Protocol.eInterface.COM
                            StrUnit(i).sUnitInterfaceAdr = ""
                        Else
                            'but already connected to cluster -> update address
                            StrUnit(i).byUnitAddress = MyInstr.Address
                        End If
                        Exit For
                    End If
                Next
                ' i equals UBound(StrMyUnitDB) + 1 only when the matching loop ran to its end
                ' without Exit For.
                If i = UBound(StrMyUnitDB) + 1 Then
                    AddUnit(settings, MyInstr, False)
                End If
            Next

            dlgNetSearch.Close()
            MonitoringTime = Now.AddSeconds(3)
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Probes the device at Address on Port with one Measure read. When the read succeeds and the
    ''' receive ID and type are supported, it fills Data and returns SUCCESS. A failed support check
    ''' turns SUCCESS into DATA_ERROR, any other read code is returned as it is, and an exception
    ''' gives EXCEPTION_ERROR. Data is written only on the supported SUCCESS path.
    ''' </summary>
    Private Function SearchIxlaVia(ByVal Port As IxlaVia.Communication.ePortType, ByVal Address As String, ByRef Data As Command.tsInstrument) As IxlaVia.AsciiProtocol.eCODE
        Try
            Dim roBase As New DeviceBase(Port, Address, " "c, 99, False, 1)
            Dim Result As IxlaVia.AsciiProtocol.eCODE = roBase.Read(roBase.Measure)
            If Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                If Var.DeviceIsSupported(roBase.ReceiveID, roBase.Measure.Typ) Then
                    Data.Address = roBase.ReceiveAddress
                    Data.ID = roBase.ReceiveID
                    Data.InstrumentName = roBase.Measure.Description
                    Data.SerialNumber = roBase.Measure.Serialnumber
                    Data.DeviceType = roBase.Measure.Typ
                    ' The type name costs at least one more read, done by ReadDeviceTypeName,
                    ' which falls back to the default name table.
                    Data.DeviceTypeName = ReadDeviceTypeName(roBase)
                Else
                    Result = IxlaVia.AsciiProtocol.eCODE.DATA_ERROR
                End If
            End If
            Return Result
        Catch ex As System.Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
            Return IxlaVia.AsciiProtocol.eCODE.EXCEPTION_ERROR
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern for an HL1 device: one read of an HL1DeviceMeasurement, then a
    ''' support check with the fixed ID "a". On success, Data gets address 0, ID "a" and the default
    ''' type name rather than a name read from the device.
    ''' </summary>
    Private Function SearchAZHLDevice(ByVal Port As IxlaVia.Communication.ePortType, ByVal Address As String, ByRef Data As Command.tsInstrument) As IxlaVia.AsciiProtocol.eCODE
        Try
            Dim dev As New HL1.HL1Device(Port, Address)
            Dim Msg As New IxlaVia.HL1.HL1DeviceMeasurement

            Dim Result As IxlaVia.AsciiProtocol.eCODE = dev.Read(Msg)
            If Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                If Var.DeviceIsSupported("a", Msg.Typ) Then
                    Data.Address = 0
                    Data.ID = "a"c
                    Data.InstrumentName = Msg.Description
                    Data.SerialNumber = Msg.Serialnumber
                    Data.DeviceType = Msg.Typ
                    Data.DeviceTypeName = Var.GetDefaultDeviceName("a", Msg.Typ)
                Else
                    Result = IxlaVia.AsciiProtocol.eCODE.DATA_ERROR
                End If
            End If
            Return Result
        Catch ex As System.Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
            Return IxlaVia.AsciiProtocol.eCODE.EXCEPTION_ERROR
        End Try
    End Function

    ''' <summary>
    ''' Looks up the driver name for the device's receive ID and type, then reads that family's
    ''' manufacturer record to get the stored device name. It falls back to Var.GetDefaultDeviceName
    ''' when the driver name is not in the list, the read returns a nonzero code, or the name read
    ''' is empty. "HygroClip" and "HL20" share the HygroClip record.
    ''' </summary>
    Private Function ReadDeviceTypeName(ByVal driver As DeviceBase) As String
        Dim Result As String
        Dim a As Integer
        Dim drivername As String
        Dim HygroClipMFG As HygroClip.DeviceMFG
        Dim HygroClipMFG2 As HF5.DeviceMFG
        Dim HP23MFG As HP23.DeviceMFG
        Dim HM77MFG As HM77.HM77MFG
        Dim HYGROLABMFG As HygroLab.DeviceMFG
        Dim PF4MFG As PF4.DeviceMFG
        Dim LowDPMFG As LowDp.DeviceMFG
        Dim AWDMFG As AWD.DeviceMFG
        Dim CRPMFG As CRP.DeviceMFG
        Dim C1RPMFG As C1RP.DeviceMFG
        drivername = DeviceSettings.GetDeviceDriverName(driver.ReceiveID, driver.Measure.Typ)
        Result = ""
        If (drivername = "HygroClip" Or drivername = "HL20") Then
            HygroClipMFG = New HygroClip.DeviceMFG()
            ' The read code is kept as an Integer, and only zero makes the record's name usable;
            ' otherwise Result stays empty.
            a = driver.Read(HygroClipMFG)
            If a = 0 Then
                Result = HygroClipMFG.DeviceName
            End If
        ElseIf drivername = "HF5" Then
            HygroClipMFG2 = New HF5.DeviceMFG()
            a = driver.Read(HygroClipMFG2)
            If a = 0 Then
                Result = HygroClipMFG2.DeviceName
            End If

        ElseIf drivername = "HP23" Then
            HP23MFG = New HP23.DeviceMFG()
            a = driver.Read(HP23MFG)
            If a = 0 Then
                Result = HP23MFG.DeviceName
            End If
        ElseIf drivername = "HM77" Then
            HM77MFG = New HM77.HM77MFG()
            a = driver.Read(HM77MFG)
            If a = 0 Then
                Result = HM77MFG.DeviceName
            End If
        ElseIf drivername = "HygroLab" Then
            HYGROLABMFG = New HygroLab.DeviceMFG()
            a = driver.Read(HYGROLABMFG)
            If a = 0 Then
                Result = HYGROLABMFG.DeviceName
            End If
        ElseIf drivername = "PF4" Then
            PF4MFG = New PF4.DeviceMFG()
            a = driver.Read(PF4MFG)
            If a = 0 Then
                Result = PF4MFG.DeviceName
            End If
        ElseIf drivername = "LowDp" Then
            LowDPMFG = New LowDp.DeviceMFG()
            a = driver.Read(LowDPMFG)
            If a = 0 Then
                Result = LowDPMFG.DeviceName
            End If
        ElseIf drivername = "AWD" Then
            AWDMFG = New AWD.DeviceMFG()
            a = driver.Read(AWDMFG)
            If a = 0 Then
                Result = AWDMFG.DeviceName
            End If
        ElseIf drivername = "CRP" Then
            CRPMFG = New CRP.DeviceMFG()
            a = driver.Read(CRPMFG)
            If a = 0 Then
                Result = CRPMFG.DeviceName
            End If
        ElseIf drivername = "C1RP" Then
            C1RPMFG = New C1RP.DeviceMFG()
            a = driver.Read(C1RPMFG)
            If a = 0 Then
                Result = C1RPMFG.DeviceName
            End If
        End If
        ' Example: driver name "HP23" with a failed read, or a driver name not in the list, leaves
        ' Result empty, so the default name for the ID and type is returned.
        If Result = "" Then
            Result = Var.GetDefaultDeviceName(driver.ReceiveID, driver.Measure.Typ)
        End If
        Return Result
    End Function
#End Region

End Class

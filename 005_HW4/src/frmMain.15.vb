' Searches for measurement units on USB, serial and Ethernet connections, and adds wireless
' devices chosen in a dialog. Each found instrument is recorded in the shared unit table
' IniFile.StrUnit: an entry whose serial number and ID both match has its connection data
' refreshed, and otherwise a new unit is added through AddUnit. The single-port searches claim
' Var.ComportIsUsed under SyncLock Me before probing, and clear it at the end and again in their
' Catch block. After a search, unit positions, the tree view and its pictures are refreshed. Two
' routines each run one monitoring cycle for the DalreFen and DalreFenFG2 interfaces.
Imports System.IO.Ports
Imports IxlaVia
Imports CSharpClasses
Imports RoChart
Imports JaldaTro


Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This function will search automaticaly all connected units via: 232, USB
    ''' </summary>
    Private Sub SearchMasterUnits(ByVal ShowForm As Boolean, ByVal InterfaceType As Integer, ByVal AddDevice As Boolean)
        ' ComSet is a structure declared outside the Try. Its fields are reused across all three
        ' interface passes, so a value set in one pass stays in place for the next pass unless
        ' that pass overwrites it.
        Dim ComSet As Protocol.tsCommSettings
        Try 'SYSTEM_ERROR 411
            ' Moves MonitoringTime one minute ahead while the search runs. It is set back to Now
            ' once all passes have finished.
            MonitoringTime = Now.AddMinutes(1)
            ' Instrument is filled by whichever probe answers. It is only read after Ret is
            ' SUCCESS.
            Dim Instrument As Command.tsInstrument
            Dim Ret As Protocol.eCODE
            Dim i As Integer
            Dim pos As Integer
            Dim UnitCount As Integer

            ' These are the defaults. CommPort, USB_ID, IP_Address and Baudrate are overwritten
            ' for each port in the loops below.
            ComSet.Baudrate = "19200"
            ComSet.DataBits = "8"
            ComSet.StopBits = "1"
            ComSet.Parity = "none"
            ComSet.IP_Address = ""
            ComSet.CommPort = "1"
            ComSet.USB_ID = "0"

            ' The form is created even when ShowForm is False, because every pass writes status
            ' text and results into it and reads AbortPressed from it. A hidden form simply
            ' collects them without being shown.
            Dim SearchForm As New frmNetSearch
            SearchForm.Owner = Me
            SearchForm.Text = INI.ReadLanguageFile("[HW4.Main]", "000012")
            If ShowForm = True Then
                SearchForm.Show()
            End If
            ' The whole search runs on the UI thread, so DoEvents calls throughout let the form
            ' repaint and register a click on abort.
            Application.DoEvents()

            ' InterfaceType is a bit mask: 2 selects USB, 1 selects serial and 4 selects Ethernet.
            ' For example, 7 searches all three in the order USB, serial, Ethernet, while 5 skips
            ' USB. The USB pass is also skipped when USB is disabled in the settings or abort was
            ' already pressed.
            If (InterfaceType And 2) = 2 AndAlso (Not IniFile.StrHW4Set.DisableUSB And Not SearchForm.AbortPressed) Then 'Windows 7 evtl. neu nach start
                ComSet.MasterOnly = True
                ComSet.Retry = True
                ComSet.InterfaceType = Protocol.eInterface.USB
                SearchForm.StatusBar1.Text = INI.ReadLanguageFile("[HW4.Main]", "000014") '"Searching USB Ports..."
                ToolStripStatusLabel1.Text = INI.ReadLanguageFile("[HW4.Main]", "000005") 'searching unit
                Dim USBPort As List(Of String)
                USBPort = Cmd.GetUSBPorts
                For i = 0 To USBPort.Count - 1
                    Dim sPort As String = USBPort.Item(i)
                    Dim inusePortCount As Integer = 0
                    ' Counts the table entries from index 1 that are marked available and already
                    ' sit on this USB port. For example, two available units with
                    ' sUnitInterfaceAdr equal to sPort give a count of 2 and the port is skipped,
                    ' while a single such unit still lets the port be probed.
                    For pos = 1 To IniFile.StrUnit.Length - 1
                        If ((IniFile.StrUnit(pos).iUnitInterface = Protocol.eInterface.USB) And (IniFile.StrUnit(pos).sUnitInterfaceAdr = sPort)) Then
                            If IniFile.StrUnit(pos).bAvailable Then
                                inusePortCount += 1
                            End If
                        End If

                    Next
                    If (inusePortCount > 1) Then
                        Continue For
                    End If

                    ' The abort check comes after the in-use test, so a skipped port never ends
                    ' the loop.
                    If SearchForm.AbortPressed Then Exit For
                    SearchForm.StatusBar1.Text = String.Format("{0} {1}", INI.ReadLanguageFile("[HW4.Main]", "000015"), sPort) 'Searching USB-port 
                    ToolStripStatusLabel1.Text = String.Format("{0} {1}", INI.ReadLanguageFile("[HW4.Main]", "000015"), sPort)
                    StatusStrip1.Refresh()
                    Application.DoEvents()
                    ' The baud rate is reset to 19200 for each port, because the previous port's
                    ' probe chain may have left it at 57600.
                    ComSet.USB_ID = sPort
                    ComSet.Baudrate = CStr(19200)
                    ' Probe order on USB: IxlaVia search, then AZHL, then DetectInstrument at
                    ' 57600 and then at 19200. Each step runs only after a TIMEOUT_ERROR. Any
                    ' other error code ends the chain, and the port is not listed.
                    Ret = SearchIxlaVia(Communication.ePortType.USB, ComSet.USB_ID, Instrument)
                    If Ret = Protocol.eCODE.TIMEOUT_ERROR Then
                        'Search AZHL before GP, otherwise response from AZHL confuses the GP routine!
                        Ret = SearchAZHLDevice(Communication.ePortType.USB, ComSet.USB_ID, Instrument)
                    End If
                    If Ret = Protocol.eCODE.TIMEOUT_ERROR Then
                        ' Waits 200 ms between probes on the same port before retrying at another
                        ' baud rate.
                        Threading.Thread.Sleep(200)
                        Application.DoEvents()
                        ComSet.Baudrate = "57600"
                        ' Only a DetectInstrument result gets its DeviceTypeName from
                        ' Var.GetDefaultDeviceName, built from the ID character and the device
                        ' type. Results from SearchIxlaVia and SearchAZHLDevice are not renamed
                        ' here.
                        Ret = Cmd.DetectInstrument(ComSet, " "c, 255, Instrument)
                        If Ret = Protocol.eCODE.SUCCESS Then
                            Instrument.DeviceTypeName = Var.GetDefaultDeviceName(CStr(Instrument.ID), Instrument.DeviceType)
                        End If
                    End If
                    If Ret = Protocol.eCODE.TIMEOUT_ERROR Then
                        Threading.Thread.Sleep(200)
                        ComSet.Baudrate = "19200"
                        Application.DoEvents()
                        Ret = Cmd.DetectInstrument(ComSet, " "c, 255, Instrument)
                        If Ret = Protocol.eCODE.SUCCESS Then
                            Instrument.DeviceTypeName = Var.GetDefaultDeviceName(CStr(Instrument.ID), Instrument.DeviceType)
                        End If
                    End If
                    Application.DoEvents()
                    If Ret = Protocol.eCODE.SUCCESS Then
                        ' Adds one row per found instrument: address, then serial number and name
                        ' as subitems of the row just added, which is the last item in the list.
                        SearchForm.ListView1.Items.Add(Instrument.Address.ToString)
                        SearchForm.ListView1.Items.Item(SearchForm.ListView1.Items.Count - 1).SubItems.Add(Instrument.SerialNumber)
                        SearchForm.ListView1.Items.Item(SearchForm.ListView1.Items.Count - 1).SubItems.Add(Instrument.InstrumentName)
                        'Test if the device is already installed ------------------------------------------------
                        For pos = 1 To UBound(Var.StrMyUnitDB)
                            ' A stored unit matches only if both serial number and ID are equal.
                            ' pos runs from 1 to the upper bound of Var.StrMyUnitDB, and on a
                            ' match the stored interface, baud rate, port, bus address and
                            ' availability are replaced, and Exit For leaves pos at that index.
                            If Instrument.SerialNumber = IniFile.StrUnit(pos).sUnitSerialNumber And Instrument.ID = IniFile.StrUnit(pos).sUnitID Then
                                IniFile.StrUnit(pos).iUnitInterface = Protocol.eInterface.USB
                                IniFile.StrUnit(pos).sUnitBaudrate = ComSet.Baudrate
                                IniFile.StrUnit(pos).sUnitInterfaceAdr = ComSet.USB_ID
                                IniFile.StrUnit(pos).byUnitAddress = CByte(Instrument.Address)
                                IniFile.StrUnit(pos).bAvailable = True
                                ' The master interface address is cleared for a unit found by this
                                ' direct search.
                                IniFile.StrUnit(pos).sMasterInterfaceAdr = ""
                                Exit For
                            End If
                        Next pos
                        If AddDevice Then
                            ' A For loop that ends without Exit For leaves pos one past its upper
                            ' bound. For example, with an upper bound of 5, no match leaves pos at
                            ' 6 and the unit counts as new. With an upper bound of 0 the loop body
                            ' never runs, pos is 1, and the unit is also new.
                            If pos = UBound(Var.StrMyUnitDB) + 1 Then '"Thats a new Unit then-----------------
                                ' The result of AddUnit feeds UnitCount, which decides at the end
                                ' whether the license message appears.
                                UnitCount = AddUnit(ComSet, Instrument, True)
                            End If
                        End If
                    End If
                Next
            End If

            ' The serial pass shares the same ComSet. MasterOnly, InterfaceType and Retry are set
            ' again here because the USB pass may not have run.
            If (InterfaceType And 1) = 1 Then
                ComSet.MasterOnly = True
                ComSet.InterfaceType = Protocol.eInterface.UART
                ComSet.Retry = True
                Dim PortList As String() = IxlaVia.RS232.GetPortAdressses
                For n As Integer = 0 To PortList.Length - 1
                    ' Port names such as "COM12" become 12 through Replace and Val. A name left
                    ' without leading digits gives 0.
                    Dim nr As Integer = CInt(Val(PortList(n).Replace("COM", "")))
                    If SearchForm.AbortPressed Then Exit For
                    ' Abort is checked before PortExists, and only ports that PortExists reports
                    ' are probed.
                    If IxlaVia.RS232.PortExists(nr) Then
                        SearchForm.StatusBar1.Text = INI.ReadLanguageFile("[HW4.Main]", "000013") & nr.ToString  'Searching COM-port 
                        ToolStripStatusLabel1.Text = INI.ReadLanguageFile("[HW4.Main]", "000013") & nr.ToString
                        StatusStrip1.Refresh()
                        Application.DoEvents()
                        ComSet.CommPort = CStr(nr)
                        ' Each port starts at 57600, because the first serial probe uses that
                        ' rate.
                        ComSet.Baudrate = "57600"
                        ' Probe order on serial is the reverse of USB: DetectInstrument at 57600,
                        ' then 19200, then the IxlaVia search, then AZHL. Each step again runs
                        ' only after a TIMEOUT_ERROR.
                        Ret = Cmd.DetectInstrument(ComSet, " "c, 255, Instrument)
                        If Ret = Protocol.eCODE.SUCCESS Then
                            Instrument.DeviceTypeName = Var.GetDefaultDeviceName(CStr(Instrument.ID), Instrument.DeviceType)
                        End If
                        If Ret = Protocol.eCODE.TIMEOUT_ERROR Then
                            Threading.Thread.Sleep(200)
                            Application.DoEvents()
                            ComSet.Baudrate = "19200"
                            Ret = Cmd.DetectInstrument(ComSet, " "c, 255, Instrument)
                            If Ret = Protocol.eCODE.SUCCESS Then
                                Instrument.DeviceTypeName = Var.GetDefaultDeviceName(CStr(Instrument.ID), Instrument.DeviceType)
                            End If
                        End If
                        If Ret = Protocol.eCODE.TIMEOUT_ERROR Then
                            Threading.Thread.Sleep(200)
                            Application.DoEvents()
                            Ret = SearchIxlaVia(Communication.ePortType.COM, ComSet.CommPort, Instrument)
                        End If
                        If Ret = Protocol.eCODE.TIMEOUT_ERROR Then
                            Ret = SearchAZHLDevice(Communication.ePortType.COM, ComSet.CommPort, Instrument)
                        End If
                        Application.DoEvents()
                        If Ret = Protocol.eCODE.SUCCESS Then
                            SearchForm.ListView1.Items.Add(Instrument.Address.ToString)
                            SearchForm.ListView1.Items.Item(SearchForm.ListView1.Items.Count - 1).SubItems.Add(Instrument.SerialNumber)
                            SearchForm.ListView1.Items.Item(SearchForm.ListView1.Items.Count - 1).SubItems.Add(Instrument.InstrumentName)
                            'Test if the device is already installed ------------------------------------------------
                            For pos = 1 To UBound(Var.StrMyUnitDB)
                                If Instrument.SerialNumber = IniFile.StrUnit(pos).sUnitSerialNumber And Instrument.ID = IniFile.StrUnit(pos).sUnitID Then
                                    IniFile.StrUnit(pos).iUnitInterface = Protocol.eInterface.UART
                                    IniFile.StrUnit(pos).sUnitBaudrate = ComSet.Baudrate
                                    ' The port is stored as its number alone, for example "12"
                                    ' rather than "COM12".
                                    IniFile.StrUnit(pos).sUnitInterfaceAdr = CStr(nr)
                                    IniFile.StrUnit(pos).byUnitAddress = CByte(Instrument.Address)
                                    IniFile.StrUnit(pos).bAvailable = True
                                    IniFile.StrUnit(pos).sMasterInterfaceAdr = ""
                                    Exit For
                                End If
                            Next pos
                            If AddDevice Then
                                If pos = UBound(Var.StrMyUnitDB) + 1 Then '"Thats a new Unit then-----------------
                                    UnitCount += AddUnit(ComSet, Instrument, True)
                                End If
                            End If
                        End If
                    End If
                Next
                ' Closes the serial ports once after the loop. This also runs when the loop was
                ' left by Exit For on abort.
                Cmd.CloseComPorts()
            End If

            ' The Ethernet pass runs only when bit 4 is set, Ethernet is not disabled in the
            ' settings, and no abort is pending.
            If (InterfaceType And 4) = 4 Then
                If Not IniFile.StrHW4Set.DisableEthernet Then
                    If Not SearchForm.AbortPressed Then 'Windows 7 evtl. neu nach start
                        Dim IPAdresses As List(Of String) = Nothing
                        Dim IPAdr As Integer = 0
                        Dim PInfo As List(Of String) = Nothing

                        SearchForm.StatusBar1.Text = INI.ReadLanguageFile("[HW4.Main]", "000016") 'searching Ethernet Binding
                        ToolStripStatusLabel1.Text = INI.ReadLanguageFile("[HW4.Main]", "000016") 'searching Ethernet Binding

                        Application.DoEvents()
                        ' The address lookup runs on a background thread so the loop below can
                        ' keep pumping messages and watching AbortPressed. The lookup returns a
                        ' count into IPAdr and fills IPAdresses and PInfo through the captured
                        ' locals.
                        Dim ip_thread As New Threading.Thread(Sub()
                                                                  IPAdr = CSharpClasses.NetSearch.GetIpAddresses(IPAdresses, PInfo)
                                                              End Sub)

                        ip_thread.IsBackground = True
                        ip_thread.Start()
                        ' Polls until the lookup thread ends. On abort, the thread is aborted and
                        ' IPAdr is forced to 0, so the probe loop below runs no iterations and
                        ' IPAdresses is never read.
                        While ip_thread.IsAlive
                            Application.DoEvents()
                            If SearchForm.AbortPressed Then
                                ip_thread.Abort()
                                Threading.Interlocked.Exchange(IPAdr, 0)
                                Exit While
                            End If
                        End While

                        ComSet.MasterOnly = True
                        ComSet.InterfaceType = Protocol.eInterface.ETHERNET
                        ComSet.Retry = True
                        ' The upper bound is evaluated once on entry. The loop expects IPAdresses
                        ' and PInfo to hold at least IPAdr entries.
                        For i = 0 To IPAdr - 1
                            If SearchForm.AbortPressed Then Exit For
                            ComSet.IP_Address = IPAdresses.Item(i)
                            ' Uses the same fixed TCP port as SearchIPAddress.
                            ComSet.IP_Port = 2101
                            SearchForm.StatusBar1.Text = INI.ReadLanguageFile("[HW4.Main]", "000017") & " " & IPAdresses.Item(i)
                            ToolStripStatusLabel1.Text = INI.ReadLanguageFile("[HW4.Main]", "000017") & " " & IPAdresses.Item(i)
                            StatusStrip1.Refresh()
                            Application.DoEvents()
                            ' On Ethernet the order is the IxlaVia search first, then
                            ' DetectInstrument at 19200 only. There is no AZHL probe and no 57600
                            ' retry on this pass.
                            ComSet.Baudrate = "19200"
                            Ret = SearchIxlaVia(Communication.ePortType.TCP, ComSet.IP_Address, Instrument)
                            If Ret = Protocol.eCODE.TIMEOUT_ERROR Then
                                Threading.Thread.Sleep(200)
                                Application.DoEvents()
                                Ret = Cmd.DetectInstrument(ComSet, " "c, 255, Instrument)
                                If Ret = Protocol.eCODE.SUCCESS Then
                                    Instrument.DeviceTypeName = Var.GetDefaultDeviceName(CStr(Instrument.ID), Instrument.DeviceType)
                                    ' For IDs "K" and "L" the device properties are read as well.
                                    ' If the read succeeds and prop.UartBaudrate equals 6, the
                                    ' baud rate stored below becomes 57600; otherwise 19200 stays.
                                    ' Ret is overwritten by ReadProperties, so such a device is
                                    ' listed only if this read also succeeds.
                                    If CStr(Instrument.ID) = "K" Or CStr(Instrument.ID) = "L" Then
                                        Dim prop As Command.tsProperties
                                        Dim st As Command.tsStatus
                                        Ret = Cmd.ReadProperties(ComSet, " "c, 255, prop, st)
                                        If Ret = Protocol.eCODE.SUCCESS Then
                                            If (prop.UartBaudrate = 6) Then
                                                ComSet.Baudrate = "57600"
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            Application.DoEvents()
                            If Ret = Protocol.eCODE.SUCCESS Then
                                SearchForm.ListView1.Items.Add(Instrument.Address.ToString)
                                SearchForm.ListView1.Items.Item(SearchForm.ListView1.Items.Count - 1).SubItems.Add(Instrument.SerialNumber)
                                SearchForm.ListView1.Items.Item(SearchForm.ListView1.Items.Count - 1).SubItems.Add(Instrument.InstrumentName)
                                'Test if the device is already instaled -------------------------------------------
                                For pos = 1 To UBound(Var.StrMyUnitDB)
                                    If Instrument.SerialNumber = IniFile.StrUnit(pos).sUnitSerialNumber And Instrument.ID = IniFile.StrUnit(pos).sUnitID Then
                                        IniFile.StrUnit(pos).iUnitInterface = Protocol.eInterface.ETHERNET
                                        IniFile.StrUnit(pos).sUnitBaudrate = ComSet.Baudrate
                                        ' For Ethernet, the interface address stored is the IP
                                        ' that answered. This may be an address entered in the
                                        ' ChangeIP dialog below.
                                        IniFile.StrUnit(pos).sUnitInterfaceAdr = IPAdresses.Item(i)
                                        IniFile.StrUnit(pos).byUnitAddress = CByte(Instrument.Address)
                                        IniFile.StrUnit(pos).bAvailable = True
                                        IniFile.StrUnit(pos).sMasterInterfaceAdr = ""
                                        Exit For
                                    End If
                                Next pos
                                If AddDevice Then
                                    If pos = UBound(Var.StrMyUnitDB) + 1 Then '"Thats a new Unit then-------------
                                        UnitCount += AddUnit(ComSet, Instrument, True)
                                    End If
                                End If
                            Else 'Check if the problem only with the IP-Address
                                ' On a ping error, the ChangeIP dialog gets the matching PInfo
                                ' entry and the address. A non-empty new IP replaces the list
                                ' entry, and i -= 1 makes Next probe the same index again. For
                                ' example, i = 2 becomes 1, and Next brings it back to 2. This
                                ' repeats until the probe succeeds, fails another way, or the
                                ' dialog returns an empty string.
                                If Ret = Protocol.eCODE.IP_PING_ERROR Then
                                    Dim ChangeIPForm As New ChangeIP(PInfo.Item(i), IPAdresses.Item(i))
                                    Dim NewIp As String = ChangeIPForm.ChangeIPAddress()

                                    If NewIp <> "" Then 'Clean if Abort pressed
                                        IPAdresses.Item(i) = NewIp
                                        i -= 1
                                    End If
                                End If
                            End If
                        Next i

                    End If
                End If
            End If

            ' The search form is closed before the unit table is turned into positions and tree
            ' nodes.
            SearchForm.Close()

            UpdateUnitPositions()
            UpdateTreeviewNode()
            refreshTrvPic()
            ToolStripStatusLabel1.Text = ""

            MonitoringTime = Now

            ' Writes the refreshed and added units back to the ini file.
            INI.WriteIniFile()

            ' The message appears only if at least one unit was added and the license ID is 20.
            ' Both strings come from the language file.
            If UnitCount > 0 And IniFile.StrLiscense.ByLiscenseID = 20 Then
                Dim msg As String = INI.ReadLanguageFile("[HW4.Main]", "000042")
                Dim lbl As String = INI.ReadLanguageFile("[HW4.Main]", "000043")
                MsgBox(msg, MsgBoxStyle.OkOnly, lbl)
            End If

        Catch ex As Exception 'SearchMasterUnits SYSTEM_ERROR
            ' Any exception ends the whole search. It is logged and not rethrown.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try 'SYSTEM_ERROR 411

    End Sub

    ''' <summary>
    ''' Searches the RS485 bus using the port settings that INI.GetComSettings returns for
    ''' Var.StrTrv_.iMem. SearchRS485 does the probing, with AddDevice passed through.
    ''' </summary>
    Private Sub SearchSlaveDevice(ByVal AddDevice As Boolean)

        Try 'SYSTEM_ERROR 412


            'Speed up Installation with a partially working cable!!!
            AbortMonitoring()


            Dim Abort As Boolean
            Dim ComSetting As Protocol.tsCommSettings

            ' Check-and-set under the lock: Abort receives the old value, and only a caller that
            ' found it False goes on, having set it to True. A caller that found it True returns
            ' without touching the flag.
            SyncLock Me
                Abort = Var.ComportIsUsed
                If Var.ComportIsUsed = False Then Var.ComportIsUsed = True
            End SyncLock

            If Abort = True Then 'comport is in use by another method
                Exit Sub
            End If

            ComSetting = INI.GetComSettings(Var.StrTrv_.iMem)

            SearchRS485(ComSetting, AddDevice, True)

            ' The flag is released before the UI refresh, so other port users can start while the
            ' tree is redrawn.
            Var.ComportIsUsed = False

            ToolStripStatusLabel1.Text = ""

            UpdateUnitPositions()
            UpdateTreeviewNode()
            refreshTrvPic()

        Catch ex As Exception 'SearchSlaveDevice SYSTEM_ERROR
            ' Releases the flag if SearchRS485 or the refresh throws.
            Var.ComportIsUsed = False
            Event_Logg(ex.Message, ex.StackTrace)
        End Try 'SYSTEM_ERROR 412

    End Sub

    ''' <summary>
    ''' Searches for one specified instrument and adds it to the unit-data-base
    ''' </summary>
    Private Sub SearchIPAddress(ByVal IPAddress As String)
        ' Probe order for a single address: DetectInstrument at 57600, then at 19200 after 500 ms,
        ' then the IxlaVia search, then AZHL. Each later step runs only after a TIMEOUT_ERROR.
        Try
            'Speed up Installation with a partially working cable!!!
            AbortMonitoring()

            Dim Abort As Boolean
            Dim ComSetting As Protocol.tsCommSettings

            SyncLock Me
                Abort = Var.ComportIsUsed
                If Var.ComportIsUsed = False Then Var.ComportIsUsed = True
            End SyncLock

            If Abort = True Then 'comport is in use by another method
                Exit Sub
            End If

            ComSetting.MasterOnly = True
            ComSetting.InterfaceType = Protocol.eInterface.ETHERNET
            ComSetting.Retry = True
            ' Starts at 57600, unlike the Ethernet pass of SearchMasterUnits, which starts at
            ' 19200.
            ComSetting.Baudrate = "57600"
            ComSetting.DataBits = "8"
            ComSetting.StopBits = "1"
            ComSetting.Parity = "none"
            ComSetting.IP_Address = IPAddress
            ComSetting.IP_Port = 2101
            ComSetting.CommPort = "1"
            ComSetting.USB_ID = "0"

            ToolStripStatusLabel1.Text = String.Concat(INI.ReadLanguageFile("[HW4.Main]", "000017"), " ", IPAddress)
            Dim Instrument As Command.tsInstrument
            Dim Ret As Protocol.eCODE
            Dim pos As Integer
            Application.DoEvents()
            Ret = Cmd.DetectInstrument(ComSetting, " "c, 255, Instrument)
            If Ret = Protocol.eCODE.TIMEOUT_ERROR Then
                Threading.Thread.Sleep(500)
                ComSetting.Baudrate = "19200"
                Ret = Cmd.DetectInstrument(ComSetting, " "c, 255, Instrument)
            End If
            If Ret = Protocol.eCODE.TIMEOUT_ERROR Then
                Threading.Thread.Sleep(200)
                Application.DoEvents()
                Ret = SearchIxlaVia(Communication.ePortType.TCP, ComSetting.IP_Address, Instrument)
                ' then the AZHL, as the USB and COM searches do
                If Ret = Protocol.eCODE.TIMEOUT_ERROR Then Ret = SearchAZHLDevice(Communication.ePortType.TCP, ComSetting.IP_Address, Instrument)
            ElseIf Ret = Protocol.eCODE.SUCCESS Then
                ' This branch runs when DetectInstrument succeeded at either baud rate, because
                ' the first If block stands on its own. Results from IxlaVia or AZHL are not
                ' renamed.
                Instrument.DeviceTypeName = Var.GetDefaultDeviceName(CStr(Instrument.ID), Instrument.DeviceType)
            End If

            If Ret = Protocol.eCODE.SUCCESS Then
                'check the data base for this device
                For pos = 1 To UBound(Var.StrMyUnitDB)
                    ' Unlike SearchMasterUnits, a match here does not set bAvailable or the baud
                    ' rate. There is no AddDevice flag, so an unmatched instrument is always
                    ' added.
                    If Instrument.SerialNumber = IniFile.StrUnit(pos).sUnitSerialNumber And Instrument.ID = IniFile.StrUnit(pos).sUnitID Then
                        IniFile.StrUnit(pos).iUnitInterface = Protocol.eInterface.ETHERNET
                        IniFile.StrUnit(pos).sUnitInterfaceAdr = IPAddress
                        IniFile.StrUnit(pos).byUnitAddress = CByte(Instrument.Address)
                        IniFile.StrUnit(pos).sMasterInterfaceAdr = ""
                        Exit For
                    End If
                Next pos
                If pos = UBound(Var.StrMyUnitDB) + 1 Then ' new unit
                    AddUnit(ComSetting, Instrument, True)
                End If
            End If
            ' Releases the port flag on the normal path. The Catch block releases it on failure.
            Var.ComportIsUsed = False
        Catch ex As Exception
            Var.ComportIsUsed = False
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the wireless devices chosen in the dialog. OK also stores and re-initialises the
    ''' selected LAN interfaces. ForceDalrefenUpdate is set even when the dialog is cancelled.
    ''' </summary>
    Private Sub FunkGeräteSuchenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunkGeräteSuchenToolStripMenuItem.Click
        ' The dialog gets the current LAN interface addresses and can return a changed set along
        ' with the selected devices.
        Dim search As New frmWirelessSearch()
        Dim commSettings As Protocol.tsCommSettings
        Dim instrument As Command.tsInstrument
        Dim i As Integer
        search.LanInterfaceAdresses = IniFile.StrHW4Set.GpLanInterfaceIp
        If search.ShowDialog() = DialogResult.OK Then
            'New LAN Interface IP-Addresses have been selected
            IniFile.StrHW4Set.GpLanInterfaceIp = search.LanInterfaceAdresses
            'Reinit Interface-Handling
            DalreFen.InitInterface(IniFile.StrHW4Set.GpLanInterfaceIp)
            'add selected instruments
            For Each selectedInst As frmWirelessSearch.WirelessItem In search.SelectedItems
                ' Wireless units have no IP of their own here, so the serial number is stored in
                ' IP_Address and then passed to AddUnit.
                commSettings.IP_Address = selectedInst.Serial
                instrument.SerialNumber = selectedInst.Serial
                ' FlexGate2 devices get ID 'g' and DalreFen devices get 'G', so both kinds can
                ' hold the same serial as separate units.
                If selectedInst.FlexGate2 Then
                    commSettings.InterfaceType = Protocol.eInterface.FlexGate2
                    instrument.ID = "g"c
                    ' DalreFenFG2.Devices is looked up by serial, and the device type and display
                    ' name come from that entry.
                    instrument.DeviceType = DalreFenFG2.Devices(selectedInst.Serial).Type
                    instrument.DeviceTypeName = DalreFenFG2.Devices(selectedInst.Serial).DeviceName
                    instrument.InstrumentName = instrument.DeviceTypeName
                Else
                    commSettings.InterfaceType = Protocol.eInterface.DalreFen
                    instrument.ID = "G"c
                    instrument.DeviceType = DalreFen.DeviceInfo.GetDeviceType(selectedInst.Serial)
                    instrument.DeviceTypeName = DalreFen.DeviceInfo.GetDeviceName(selectedInst.Serial)
                    instrument.InstrumentName = instrument.DeviceTypeName
                End If
                'Test if the unit is already in the database
                For i = 1 To UBound(Var.StrMyUnitDB)
                    ' A matching unit is only marked available. Its other stored data is left
                    ' unchanged.
                    If instrument.SerialNumber = IniFile.StrUnit(i).sUnitSerialNumber And instrument.ID = IniFile.StrUnit(i).sUnitID Then
                        IniFile.StrUnit(i).bAvailable = True
                        Exit For
                    End If
                Next i
                ' As in the wired searches, i ending one past the upper bound means no match was
                ' found, so the unit is added.
                If i = UBound(Var.StrMyUnitDB) + 1 Then
                    AddUnit(commSettings, instrument, True)
                End If
            Next
        End If
        'The monitoring progess will do the DataDowload ...
        ForceDalrefenUpdate = True
    End Sub

    ''' <summary>
    ''' True if any database unit uses the DalreFen interface, whether or not it is marked
    ''' available. Index 0 is skipped.
    ''' </summary>
    Private Function GpDeviceAvailabe() As Boolean
        For i As Integer = 1 To UBound(IniFile.StrUnit)
            If IniFile.StrUnit(i).iUnitInterface = Protocol.eInterface.DalreFen Then
                Return True
            End If
        Next i
        Return False
    End Function

    ''' <summary>
    ''' Counterpart of GpDeviceAvailabe for the FlexGate2 interface. It also skips index 0 and
    ''' ignores bAvailable.
    ''' </summary>
    Private Function GpDeviceFG2Availabe() As Boolean
        For i As Integer = 1 To UBound(IniFile.StrUnit)
            If IniFile.StrUnit(i).iUnitInterface = Protocol.eInterface.FlexGate2 Then
                Return True
            End If
        Next i
        Return False
    End Function

    'Service Routines

    ''' <summary>
    ''' One monitoring cycle for DalreFen devices. It runs only when the interface is not busy;
    ''' otherwise it checks for a stuck busy state.
    ''' </summary>
    Private Sub MonitoringDalrefen()
        Try
            If DalreFen.IsBusy() = False Then
                Dim start As DateTime = Now
                ' Records the start of this cycle. The busy branch below measures from this time
                ' to decide when to reset.
                _GeoprecisisionBusyControl = Now
                If DalreFen.InterfaceNames Is Nothing OrElse _
                    DalreFen.InterfaceNames.Count = 0 Then
                    ' Interfaces are set up from the stored LAN addresses only while none exist,
                    ' so later cycles reuse them.
                    DalreFen.InitInterface(IniFile.StrHW4Set.GpLanInterfaceIp)
                End If
                DalreFen.ReadAllDevices()
                ' An abort request between reading and downloading ends the cycle early.
                If DalreFen.AbortRequested Then Exit Sub
                DalreFen.DoAutoDownload()
                ' Pads the cycle to at least 12 seconds from its start, checking for abort every
                ' 100 ms.
                While Now < start.AddSeconds(12)
                    System.Threading.Thread.Sleep(100)
                    If DalreFen.AbortRequested Then Exit Sub
                End While
            ElseIf Now > _GeoprecisisionBusyControl.AddMinutes(15) Then
                ' If the interface is still busy more than 15 minutes after the last cycle that
                ' started, the busy state is reset so later cycles can run.
                DalreFen.ResetBusy()
            End If


        Catch ex As System.Threading.ThreadAbortException
        Catch ex As Exception
            ' A ThreadAbortException is caught separately above and not logged. Every other
            ' exception is logged here.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the DalreFen cycle, this one has no busy check and no minimum cycle time.
    ''' Interfaces are initialised only while none exist.
    ''' </summary>
    Private Sub MonitoringDalrefenFG2()
        Try
            ' Interfaces are initialised only when the list is empty. Later changes to the LAN
            ' addresses are not applied here.
            If DalreFenFG2.Interfaces.Count = 0 Then
                DalreFenFG2.InitInterfaces(IniFile.StrHW4Set.GpLanInterfaceIp)
            End If
            ' Updates all interfaces first, then runs the automatic download on the refreshed
            ' state.
            DalreFenFG2.UpdateAllInterfaces()
            DalreFenFG2.DoAutoDownload()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class

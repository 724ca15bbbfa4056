' Finds instruments on a bus reached over COM, USB or Ethernet, gives devices that answer at
' address 0 free addresses, and lists each one in ListView1 with its address, serial number and
' name, with its tsInstrument data in the row's Tag. The three public searches work the same way.
' They probe single addresses first. Then they repeatedly run a serial search at address 0 and
' move each returned serial to the lowest address not yet marked in the caller's UsedDevice array,
' detecting it again there. Probes go either through Cmd or through the IxlaVia helpers below,
' each of which builds a fresh IxlaVia device object from GetPortType and GetPortAddress.
' Everything runs on the UI thread, so the Abort button and the Closing handler can set
' AbortPressed only while Application.DoEvents runs.
#Region " Imports "

Imports HW4.Protocol
Imports System.Threading
Imports IxlaVia
Imports HW4.Command

#End Region

Public Class frmNetSearch

#Region " Constructor "

    ''' <summary>
    ''' Replaces the designer captions of the three list columns and the Abort button with texts
    ''' read from this form's section of the language file.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        ColumnHeader1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001")
        ColumnHeader2.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000002")
        ColumnHeader3.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000003")
        btnAbort.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000004")

    End Sub

#End Region

#Region " Variables "

    ''' <summary>
    ''' Set by the Abort button, or by an attempt to close the form while a search runs. Every
    ''' search loop reads it between steps. Nothing in this class sets it back to False.
    ''' </summary>
    Public AbortPressed As Boolean
    ''' <summary>
    ''' True from the start of a search until its normal end or its early exit when no master
    ''' answers. While it is True, the Closing handler cancels the close.
    ''' </summary>
    Private SearchInProgress As Boolean

#End Region

#Region " SearchRS485 "

    ''' <summary>
    ''' Needs a master that answers the first probe; otherwise it resets the UI and returns with
    ''' nothing listed. UsedDevice is indexed by bus address, so it needs room for index 64. Arrays
    ''' are reference types, so marks set here reach the caller even though the array is passed
    ''' ByVal. Order: detect the master, probe 1..64 for slaves, move a master found at address 0 to
    ''' a free address, then run up to 8 passes of serial search and re-addressing.
    ''' </summary>
    Public Sub SearchRS485(ByVal Settings As tsCommSettings, _
                           ByVal UsedDevice() As Boolean)

        ' One instance is reused for every probe. The detect calls fill it only on success, so
        ' after a failed probe it still holds the last device found.
        Dim Data As New Command.tsInstrument()
        Dim D_Address As Integer
        Dim Devices() As String
        Dim SearchAttempt As Integer
        Dim UpperAddressRange As Integer
        Dim LastResult As Integer
        ' Holds the master's serial number so the master can be re-addressed later if it answered
        ' at address 0.
        Dim serial As String = ""
        Dim resultCode As eCODE
        Dim FreeAddress As Integer
        Dim multiUse As Boolean

        Try

            SearchInProgress = True
            btnAbort.Enabled = True
            Me.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000005")

            Me.Show()

            ' The first probe goes through Cmd at &HFF. Only TIMEOUT_ERROR leads to the IxlaVia
            ' retry at &H63 in master-only mode. Any other failure code skips that retry and ends
            ' the search in the Else branch below.
            resultCode = Cmd.DetectInstrument(Settings, " "c, &HFF, Data)

            If resultCode = eCODE.TIMEOUT_ERROR Then
                Thread.Sleep(200)
                Application.DoEvents()
                resultCode = SearchIxlaVia(Settings, Data, &H63, True)
                ' multiUse decides, for the rest of the search, whether every probe, serial search
                ' and address change uses the IxlaVia calls or the Cmd calls.
                If resultCode = eCODE.SUCCESS Then  ' HW4 replaced RO_API with Ro Protocol
                    multiUse = True
                End If
            End If

            If resultCode = eCODE.SUCCESS Then
                ' HW4 replaced RO_API with Ro Protocol
                D_Address = Data.Address
                serial = Data.SerialNumber
                ' The master row is marked by appending "*" to its address, for example "5*". The
                ' re-addressing step below rewrites Items(0) as this row.
                ListView1.Items.Add(Data.Address.ToString & "*")
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.SerialNumber)
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.InstrumentName)
                ListView1.Items(ListView1.Items.Count - 1).Tag = Data
                ' Keeps the index inside UsedDevice's 1..64 address range. A master reporting
                ' address 65 or more is still listed but never marked.
                If D_Address < 65 Then
                    UsedDevice(D_Address) = True
                End If

            Else
                ' The early exit also clears SearchInProgress, so the form can be closed again
                ' even though nothing was found.
                StatusBar1.Text = ""
                btnAbort.Enabled = False
                SearchInProgress = False
                Exit Sub
            End If

            ' From here on, ChangeAddressIxlaVia and SearchSlavesIxlaVia see MasterOnly False
            ' and address devices as slaves.
            Settings.MasterOnly = False

            'search slaves
            'detect first slave
            If multiUse Then
                ' This probe runs between setting MasterOnly and the address scan. Data and
                ' resultCode are set again by the first probe inside the loop.
                resultCode = SearchIxlaVia(Settings, Data, &H62, False)
            Else
                resultCode = Cmd.DetectInstrument(Settings, " "c, &HFE, Data)
            End If

            ' Each address from 1 to 64, except the master's, gets one probe. A success lists the
            ' device and marks UsedDevice(Address), so the free-address searches below never hand
            ' that address out.
            For Address As Integer = 1 To 64
                If Address <> D_Address Then        'skip this, master will search this address
                    'search on the bus
                    If Settings.InterfaceType = eInterface.COM Then
                        ' The status line names the interface, its port, ID or IP, and the address
                        ' being probed. Only Ethernet adds a 50 ms pause per address.
                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000006") & Settings.CommPort & " " & _
                                          Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " " & Address.ToString
                    ElseIf Settings.InterfaceType = eInterface.USB Then
                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000007") & Settings.USB_ID & " " & _
                                          Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " " & Address.ToString
                    ElseIf Settings.InterfaceType = eInterface.ETHERNET Then
                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000008") & " " & Settings.IP_Address & " " & _
                                          Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " " & Address.ToString
                        Thread.Sleep(50)
                    End If

                    ' Pumps pending window messages so the status text repaints and an Abort click
                    ' or close request can set AbortPressed before the next check.
                    Application.DoEvents()

                    If multiUse Then
                        resultCode = SearchIxlaVia(Settings, Data, Address, False)
                    Else
                        resultCode = Cmd.DetectInstrument(Settings, " "c, Address, Data)
                    End If

                    If resultCode = eCODE.SUCCESS Then  ' HW4 replaced RO_API with Ro Protocol
                        ListView1.Items.Add(Data.Address.ToString)
                        ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.SerialNumber)
                        ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.InstrumentName)
                        ListView1.Items(ListView1.Items.Count - 1).Tag = Data
                        ListView1.EnsureVisible(ListView1.Items.Count - 1)
                        UsedDevice(Address) = True
                    End If

                    ' Checked after each probe, so one more request can still go out after the
                    ' click that DoEvents delivered.
                    If AbortPressed Then
                        Exit For
                    End If

                End If
            Next

            ' A master at address 0 is moved to the lowest address that the scan left free, using
            ' its own serial. For example, slaves found at 1 and 2 make the master 3, and row 0
            ' then reads "3*". Scanning slaves first is what lets this choice avoid their
            ' addresses.
            If D_Address = 0 Then
                For Address As Integer = 1 To 64
                    If AbortPressed Then
                        Exit For
                    End If

                    If UsedDevice(Address) = False Then

                        'found a free address
                        If multiUse Then
                            resultCode = ChangeAddressIxlaVia(Settings, 0, serial, Address)
                        Else
                            resultCode = Cmd.ProgramNetAddress(Settings, " "c, 0, serial, Address)
                        End If

                        ListView1.Items(0).Text = Address.ToString & "*"
                        UsedDevice(Address) = True
                        D_Address = Address
                        Exit For
                    End If
                Next
            End If

            ' Retry loop for devices still at address 0. It ends on abort, after 8 passes, or when
            ' a pass returns no serials while LastResult is 0. In the IxlaVia path LastResult is
            ' never assigned and stays 0, so an empty result alone ends the loop there.
            Do

                If AbortPressed Then
                    Exit Do           'exit now
                End If

                If Settings.InterfaceType = eInterface.COM Then
                    StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000006") & Settings.CommPort & " " & _
                                      Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " 0"
                ElseIf Settings.InterfaceType = eInterface.USB Then
                    StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000007") & Settings.USB_ID & " " & _
                                       Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " 0"
                ElseIf Settings.InterfaceType = eInterface.ETHERNET Then
                    StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000008") & " " & Settings.IP_Address & " " & _
                                       Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " 0"
                End If

                'search all slaves in the net
                Devices = Nothing
                ' Devices was set to Nothing just above, so a search that returns no serials
                ' leaves it Nothing. Both the For below and the loop's exit test depend on that.
                If multiUse Then
                    resultCode = SearchSlavesIxlaVia(Settings, 0, UpperAddressRange, Devices)
                Else
                    LastResult = Cmd.SearchRS485Devices(Settings, " "c, 0, UpperAddressRange, Devices)
                End If
                ' The mode passed to the serial search alternates between 0 and 3 on each pass (0,
                ' 3, 0, 3 …). In the IxlaVia path the value is also passed through
                ' SearchSlavesIxlaVia as Mode.
                UpperAddressRange = UpperAddressRange Xor 3

                If Not Devices Is Nothing Then
                    For I As Integer = 0 To Devices.Length - 1
                        'found respond
                        Thread.Sleep(200)
                        ' Finds the lowest unmarked address. For example, with 1, 2 and 3 marked
                        ' and 4 free, FreeAddress ends at 4. If all of 1..64 are marked, the count
                        ' reaches 65, the no-free-address message is shown and the scan stops.
                        FreeAddress = 1
                        Do While UsedDevice(FreeAddress)
                            FreeAddress = FreeAddress + 1
                            If FreeAddress = 65 Then
                                'no free address
                                MsgBox((Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000009")), MsgBoxStyle.OkOnly, Nothing)
                                Exit Do
                            End If
                        Loop

                        ' This Exit Do leaves the whole retry loop, because the Do While above has
                        ' already ended and the For is not a Do.
                        If AbortPressed Then
                            Exit Do
                        End If

                        ' The device that answered with serial Devices(I) is told, at address 0,
                        ' to take FreeAddress. Only if that succeeds is it probed at the new
                        ' address and listed.
                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000010") & " " & Devices(I)
                        If multiUse Then
                            resultCode = ChangeAddressIxlaVia(Settings, 0, Devices(I), FreeAddress)
                        Else
                            resultCode = Cmd.ProgramNetAddress(Settings, " "c, 0, Devices(I), FreeAddress)
                        End If

                        If resultCode = eCODE.SUCCESS Then
                            'address is changed
                            If multiUse Then
                                resultCode = SearchIxlaVia(Settings, Data, FreeAddress, False)
                            Else
                                resultCode = Cmd.DetectInstrument(Settings, " "c, FreeAddress, Data)
                            End If

                            If resultCode = eCODE.SUCCESS Then
                                'device found
                                ListView1.Items.Add(Data.Address.ToString)
                                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.SerialNumber)
                                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.InstrumentName)
                                ListView1.Items(ListView1.Items.Count - 1).Tag = Data
                                ListView1.EnsureVisible(ListView1.Items.Count - 1)
                                UsedDevice(FreeAddress) = True
                            End If
                        End If
                        Application.DoEvents()
                    Next
                End If

                ' Caps the loop at 8 passes, so a device that keeps answering at address 0 cannot
                ' hold the search forever.
                SearchAttempt = SearchAttempt + 1
                If SearchAttempt = 8 Then
                    Exit Do
                End If
            Loop Until LastResult = 0 And Devices Is Nothing
            ' The normal end resets the UI state, which lets the form close.
            StatusBar1.Text = ""
            btnAbort.Enabled = False
            SearchInProgress = False
        Catch ex As Exception

            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try

    End Sub

#End Region

#Region " SearchRS485_2 "

    ''' <summary>
    ''' This function is called if the new search was discovered using FindNewSlaves.
    ''' All new slaves in a network will then be re-addressed.
    ''' </summary>
    Public Sub SearchRS485_2(ByVal Settings As tsCommSettings, _
                           ByVal UsedDevice() As Boolean, slaveAddresses As List(Of Integer))

        ' Same flow as SearchRS485 except for the address scan. Instead of probing 1..64, it
        ' probes only the addresses given in slaveAddresses.
        Dim Data As New Command.tsInstrument()
        Dim D_Address As Integer
        Dim Devices() As String
        Dim SearchAttempt As Integer
        Dim UpperAddressRange As Integer
        Dim LastResult As Integer
        Dim serial As String = ""
        Dim resultCode As eCODE
        Dim FreeAddress As Integer
        Dim multiUse As Boolean

        Try

            SearchInProgress = True
            btnAbort.Enabled = True
            Me.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000005")

            Me.Show()

            ' Same master detection as in SearchRS485: Cmd at &HFF, then IxlaVia at &H63 only
            ' after a TIMEOUT_ERROR. multiUse then picks the call family for every later step.
            resultCode = Cmd.DetectInstrument(Settings, " "c, &HFF, Data)

            If resultCode = eCODE.TIMEOUT_ERROR Then
                Thread.Sleep(200)
                Application.DoEvents()
                resultCode = SearchIxlaVia(Settings, Data, &H63, True)
                If resultCode = eCODE.SUCCESS Then  ' HW4 replaced RO_API with Ro Protocol
                    multiUse = True
                End If
            End If

            If resultCode = eCODE.SUCCESS Then
                ' HW4 replaced RO_API with Ro Protocol
                D_Address = Data.Address
                serial = Data.SerialNumber
                ListView1.Items.Add(Data.Address.ToString & "*")
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.SerialNumber)
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.InstrumentName)
                ListView1.Items(ListView1.Items.Count - 1).Tag = Data
                If D_Address < 65 Then
                    UsedDevice(D_Address) = True
                End If

            Else
                StatusBar1.Text = ""
                btnAbort.Enabled = False
                SearchInProgress = False
                Exit Sub
            End If

            ' From here on, the IxlaVia helpers that read Settings.MasterOnly address devices as
            ' slaves.
            Settings.MasterOnly = False

            'search slaves
            'detect first slave
            If multiUse Then
                resultCode = SearchIxlaVia(Settings, Data, &H62, False)
            Else
                resultCode = Cmd.DetectInstrument(Settings, " "c, &HFE, Data)
            End If

            're-addressing when discovered with FindNewSlaves
            For Each Address As Integer In slaveAddresses

                ' Addresses equal to the master's are skipped. An empty list goes straight on to
                ' re-addressing the master and to the serial search. An address listed twice is
                ' probed twice and, if it answers both times, listed twice.
                If Address <> D_Address Then        'skip this, master will search this address

                    'search on the bus
                    If Settings.InterfaceType = eInterface.COM Then
                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000006") & Settings.CommPort & " " & _
                                          Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " " & Address.ToString
                    ElseIf Settings.InterfaceType = eInterface.USB Then
                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000007") & Settings.USB_ID & " " & _
                                          Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " " & Address.ToString
                    ElseIf Settings.InterfaceType = eInterface.ETHERNET Then
                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000008") & " " & Settings.IP_Address & " " & _
                                          Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " " & Address.ToString
                        Thread.Sleep(50)
                    End If

                    Application.DoEvents()

                    If multiUse Then
                        resultCode = SearchIxlaVia(Settings, Data, Address, False)
                    Else
                        resultCode = Cmd.DetectInstrument(Settings, " "c, Address, Data)
                    End If

                    If resultCode = eCODE.SUCCESS Then
                        ListView1.Items.Add(Data.Address.ToString)
                        ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.SerialNumber)
                        ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.InstrumentName)
                        ListView1.Items(ListView1.Items.Count - 1).Tag = Data
                        ListView1.EnsureVisible(ListView1.Items.Count - 1)
                        UsedDevice(Address) = True
                    End If

                    If AbortPressed Then
                        Exit For
                    End If

                End If

            Next

            ' As in SearchRS485, a master at address 0 takes the lowest address still unmarked.
            ' Here only the addresses in slaveAddresses have been marked by the scan, plus
            ' whatever the caller set beforehand.
            If D_Address = 0 Then
                For Address As Integer = 1 To 64
                    If AbortPressed Then
                        Exit For
                    End If

                    If UsedDevice(Address) = False Then

                        'found a free address
                        If multiUse Then
                            resultCode = ChangeAddressIxlaVia(Settings, 0, serial, Address)
                        Else
                            resultCode = Cmd.ProgramNetAddress(Settings, " "c, 0, serial, Address)
                        End If

                        ListView1.Items(0).Text = Address.ToString & "*"
                        UsedDevice(Address) = True
                        D_Address = Address
                        Exit For
                    End If
                Next
            End If

            ' Same retry loop as in SearchRS485: at most 8 passes, ended early by abort or by a
            ' pass with no serials while LastResult is 0.
            Do

                If AbortPressed Then
                    Exit Do            'exit now
                End If

                If Settings.InterfaceType = eInterface.COM Then
                    StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000006") & Settings.CommPort & " " & _
                                      Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " 0"
                ElseIf Settings.InterfaceType = eInterface.USB Then
                    StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000007") & Settings.USB_ID & " " & _
                                      Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " 0"
                ElseIf Settings.InterfaceType = eInterface.ETHERNET Then
                    StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000008") & " " & Settings.IP_Address & " " & _
                                      Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " 0"
                End If

                'search all slaves in the net
                Devices = Nothing
                If multiUse Then
                    resultCode = SearchSlavesIxlaVia(Settings, 0, UpperAddressRange, Devices)
                Else
                    LastResult = Cmd.SearchRS485Devices(Settings, " "c, 0, UpperAddressRange, Devices)
                End If
                ' Alternates the mode passed to the next serial search between 0 and 3.
                UpperAddressRange = UpperAddressRange Xor 3

                If Devices IsNot Nothing Then
                    For I As Integer = 0 To Devices.Length - 1
                        'found respond
                        Thread.Sleep(200)
                        FreeAddress = 1
                        ' Lowest-free-address scan: the first index from 1 upward whose UsedDevice
                        ' entry is False. At 65 it shows the message and stops.
                        Do While UsedDevice(FreeAddress)
                            FreeAddress = FreeAddress + 1
                            If FreeAddress = 65 Then
                                'no free address
                                MsgBox((Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000009")), MsgBoxStyle.OkOnly, Nothing)
                                Exit Do
                            End If
                        Loop

                        ' Leaves the retry loop entirely, not just the For over the serials of
                        ' this pass.
                        If AbortPressed Then
                            Exit Do
                        End If

                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000010") & " " & Devices(I)
                        If multiUse Then
                            resultCode = ChangeAddressIxlaVia(Settings, 0, Devices(I), FreeAddress)
                        Else
                            resultCode = Cmd.ProgramNetAddress(Settings, " "c, 0, Devices(I), FreeAddress)
                        End If

                        If resultCode = eCODE.SUCCESS Then
                            'address is changed
                            If multiUse Then
                                resultCode = SearchIxlaVia(Settings, Data, FreeAddress, False)
                            Else
                                resultCode = Cmd.DetectInstrument(Settings, " "c, FreeAddress, Data)
                            End If

                            If resultCode = eCODE.SUCCESS Then
                                'device found
                                ListView1.Items.Add(Data.Address.ToString)
                                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.SerialNumber)
                                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.InstrumentName)
                                ListView1.Items(ListView1.Items.Count - 1).Tag = Data
                                ListView1.EnsureVisible(ListView1.Items.Count - 1)
                                UsedDevice(FreeAddress) = True
                            End If
                        End If
                        Application.DoEvents()
                    Next
                End If

                ' Eight passes at most, counted whether or not a pass found anything.
                SearchAttempt = SearchAttempt + 1
                If SearchAttempt = 8 Then
                    Exit Do
                End If
            Loop Until LastResult = 0 And Devices Is Nothing

            StatusBar1.Text = ""
            btnAbort.Enabled = False
            SearchInProgress = False
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

#Region " SearchRS485Nodes "

    ''' <summary>
    ''' Needs no master. Every address in 1..64 is probed with the IxlaVia protocol, then with the
    ''' HygroLog protocol, then with HygroLog at 57600 except on Ethernet. After that, unaddressed
    ''' devices are searched for in up to three rounds.
    ''' </summary>
    Public Sub SearchRS485Nodes(ByVal Settings As tsCommSettings, _
                           ByVal UsedDevice() As Boolean)

        Dim Data As New Command.tsInstrument()
        Dim D_Address As Integer
        Dim Devices() As String
        Dim SearchAttempt As Integer
        Dim UpperAddressRange As Integer
        Dim LastResult As Integer
        ' Chooses, for each round below, between the IxlaVia search and the Cmd search. It also
        ' decides which calls change the address and detect the device again.
        Dim FastSearch As Boolean
        Dim resultCode As eCODE
        Dim FreeAddress As Integer

        Try

            SearchInProgress = True
            btnAbort.Enabled = True

            Me.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000005")

            Me.Show()

            'search all nodes **************************************************************************
            For Address As Integer = 1 To 64
                ' D_Address is never assigned in this method and stays 0, so every address 1..64
                ' is probed.
                If Address <> D_Address Then        'skip this, master will search this address
                    'search on the bus
                    If Settings.InterfaceType = eInterface.COM Then
                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000006") & Settings.CommPort & " " & _
                                          Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " " & Address.ToString
                    ElseIf Settings.InterfaceType = eInterface.USB Then
                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000007") & Settings.USB_ID & " " & _
                                          Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " " & Address.ToString
                    ElseIf Settings.InterfaceType = eInterface.ETHERNET Then
                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000008") & " " & Settings.IP_Address & " " & _
                                          Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " " & Address.ToString
                        Thread.Sleep(50)
                    End If
                    Application.DoEvents()

                    ' Each address is tried in order: IxlaVia in master-only mode, then HygroLog
                    ' at the current Settings.Baudrate. Each later attempt runs only when the one
                    ' before timed out. Any other error code ends the chain for that address.
                    resultCode = SearchIxlaVia(Settings, Data, Address, True)
                    If resultCode = eCODE.TIMEOUT_ERROR Then
                        Thread.Sleep(200)
                        Application.DoEvents()
                        resultCode = SearchA2000Device(Settings, Data, Address, True)
                    End If
                    ' Non-Ethernet links get one more HygroLog try at 57600. A success leaves the
                    ' rate at 57600 for every later address. A failure sets it to 19200, whatever
                    ' it was before.
                    If resultCode = eCODE.TIMEOUT_ERROR And Settings.InterfaceType <> eInterface.ETHERNET Then
                        Thread.Sleep(200)
                        Application.DoEvents()
                        Settings.Baudrate = "57600"
                        resultCode = SearchA2000Device(Settings, Data, Address, True)
                        If resultCode <> eCODE.SUCCESS Then
                            Settings.Baudrate = "19200"
                        End If
                    End If

                    If resultCode = eCODE.SUCCESS Then
                        ' Stores the rate at which the device answered, so the row's Tag carries
                        ' it with the other detect data.
                        Data.Baudrate = Settings.Baudrate
                        ListView1.Items.Add(Data.Address.ToString)
                        ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.SerialNumber)
                        ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.InstrumentName)
                        ListView1.Items(ListView1.Items.Count - 1).Tag = Data
                        ListView1.EnsureVisible(ListView1.Items.Count - 1)
                        UsedDevice(Address) = True
                    End If

                    If AbortPressed Then
                        Exit For
                    End If

                End If
            Next

            'search all slaves in the net **************************************************************************

            Dim BaudrateLoop As Integer
            ' Round 0 uses the IxlaVia serial search. Round 1 uses the Cmd search at the current
            ' rate. Round 2 repeats the Cmd search at 57600, because FastSearch stays False after
            ' round 1. Ethernet stops before round 2.
            Do
                ' Round 0 turns FastSearch on and round 1 turns it off. Round 2 changes only the
                ' rate, so it keeps round 1's Cmd search.
                If BaudrateLoop = 0 Then
                    FastSearch = True
                End If
                If BaudrateLoop = 1 Then
                    FastSearch = False
                End If
                If BaudrateLoop = 2 Then
                    Settings.Baudrate = 57600
                End If

                ' Ethernet ends after round 1. The rate change above has already been made before
                ' this exit.
                If BaudrateLoop = 2 And Settings.InterfaceType = eInterface.ETHERNET Then
                    Exit Do
                End If

                ' The pass counter starts again each round. UpperAddressRange is not reset, so a
                ' round starts with whichever of 0 or 3 the last round left.
                SearchAttempt = 0

                Do
                    If AbortPressed Then
                        Exit Do            'exit now
                    End If

                    If Settings.InterfaceType = eInterface.COM Then
                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000006") & Settings.CommPort & " " & _
                                          Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " 0"
                    ElseIf Settings.InterfaceType = eInterface.USB Then
                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000007") & Settings.USB_ID & " " & _
                                          Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " 0"
                    ElseIf Settings.InterfaceType = eInterface.ETHERNET Then
                        StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000008") & " " & Settings.IP_Address & " " & _
                                          Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000001") & " 0"
                    End If

                    'search all slaves in the net
                    Devices = Nothing
                    ' In the FastSearch round LastResult is not assigned, so that round's exit
                    ' test sees the value left from before.
                    If FastSearch Then  'neu
                        resultCode = SearchSlavesIxlaVia(Settings, 0, UpperAddressRange, Devices)
                    Else
                        LastResult = Cmd.SearchRS485Devices(Settings, " "c, 0, UpperAddressRange, Devices)
                    End If
                    ' The value goes 0, 3, 0, 3 from one serial search to the next.
                    UpperAddressRange = UpperAddressRange Xor 3

                    If Not Devices Is Nothing Then
                        For I As Integer = 0 To Devices.Length - 1
                            'found respond
                            Thread.Sleep(200)
                            FreeAddress = 1
                            ' Same lowest-free-address scan as in the other searches. It stops
                            ' with the message at 65.
                            Do While UsedDevice(FreeAddress)
                                FreeAddress = FreeAddress + 1
                                If FreeAddress = 65 Then
                                    'no free address
                                    MsgBox((Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000009")), MsgBoxStyle.OkOnly, Nothing)
                                    Exit Do
                                End If
                            Loop

                            ' This Exit Do leaves only the current round's pass loop. The outer
                            ' loop still advances BaudrateLoop, and each later round stops at its
                            ' first AbortPressed check.
                            If AbortPressed Then
                                Exit Do
                            End If

                            StatusBar1.Text = Var.INI.ReadLanguageFile("[form.frmNetSearch]", "000010") & " " & Devices(I)
                            If FastSearch Then
                                resultCode = ChangeAddressIxlaVia(Settings, 0, Devices(I), FreeAddress)
                            Else
                                resultCode = Cmd.ProgramNetAddress(Settings, " "c, 0, Devices(I), FreeAddress)
                            End If

                            If resultCode = eCODE.SUCCESS Then
                                'address is changed
                                If FastSearch Then
                                    ' After the address change, the IxlaVia round probes the
                                    ' device again in master-only mode. The address change itself
                                    ' used Settings.MasterOnly.
                                    resultCode = SearchIxlaVia(Settings, Data, FreeAddress, True)
                                Else
                                    resultCode = Cmd.DetectInstrument(Settings, " "c, FreeAddress, Data)
                                End If

                                If resultCode = eCODE.SUCCESS Then
                                    'device found
                                    ListView1.Items.Add(Data.Address.ToString)
                                    ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.SerialNumber)
                                    ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Data.InstrumentName)
                                    ListView1.Items(ListView1.Items.Count - 1).Tag = Data
                                    ListView1.EnsureVisible(ListView1.Items.Count - 1)
                                    UsedDevice(FreeAddress) = True
                                End If
                            End If
                            Application.DoEvents()
                        Next
                    End If

                    ' At most 4 passes per round, so at most 12 serial searches over the three
                    ' rounds.
                    SearchAttempt = SearchAttempt + 1
                    If SearchAttempt = 4 Then
                        Exit Do
                    End If
                Loop Until LastResult = 0 And Devices Is Nothing

                ' Three rounds in total: 0, 1 and 2. The Ethernet exit above can cut this to two.
                BaudrateLoop += 1
            Loop Until BaudrateLoop = 3


            StatusBar1.Text = ""
            btnAbort.Enabled = False
            SearchInProgress = False

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

#Region " ChangeAddressIxlaVia "
    ''' <summary>
    ''' Builds a DeviceBase on the port described by Settings at Address, which every caller passes
    ''' as 0. It then asks the device whose serial number is SerialNumber to take NewAddress. The
    ''' result code of WriteAddress is returned unchanged.
    ''' </summary>
    Private Function ChangeAddressIxlaVia(ByVal Settings As tsCommSettings, _
                                           ByVal Address As Integer, _
                                           ByVal SerialNumber As String, _
                                           ByVal NewAddress As Integer) As IxlaVia.AsciiProtocol.eCODE

        Try
            Dim D As IxlaVia.DeviceBase
            Dim portType = GetPortType(Settings)
            Dim portAddress As String = GetPortAddress(Settings)

            'device found, if we pass this line a new device class has been created on the free heap
            D = New IxlaVia.DeviceBase(portType, portAddress, " "c, Address, False, 1)

            ' Slave mode follows Settings.MasterOnly. The searches set that field to False after
            ' detecting the master, so there the device is addressed as a slave.
            If Settings.MasterOnly = False Then
                D.Slave = True
            End If
            Return D.WriteAddress(SerialNumber, NewAddress)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function
#End Region

#Region " SearchSlavesIxlaVia "
    ''' <summary>
    ''' Public wrapper around DeviceBase.SearchSlave. Mode is passed through as given, and
    ''' SerialNumbers is ByRef so the caller's array receives the serials that SearchSlave reports.
    ''' The Integer result of SearchSlave is returned.
    ''' </summary>
    Public Function SearchSlavesIxlaVia(ByVal Settings As tsCommSettings, _
                                         ByVal Address As Byte, _
                                         ByVal Mode As Integer, _
                                         ByRef SerialNumbers() As String) As Integer

        Try
            Dim D As IxlaVia.DeviceBase
            Dim portType = GetPortType(Settings)
            Dim portAddress As String = GetPortAddress(Settings)

            'device found, if we pass this line a new device class has been created on the free heap
            D = New IxlaVia.DeviceBase(portType, portAddress, " "c, CInt(Address), False, 1)

            If Settings.MasterOnly = False Then
                D.Slave = True
            End If
            ' Callers reset their array to Nothing before calling and treat a Nothing result as
            ' "no device answered".
            Return D.SearchSlave(Mode, SerialNumbers)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function
#End Region

#Region " SearchIxlaVia "

    ''' <summary>
    ''' Probes one address with the IxlaVia ASCII protocol on a fresh DeviceBase. On SUCCESS it
    ''' copies the received address, ID, description, serial number and type into Data. On any other
    ''' code Data is left as it was.
    ''' </summary>
    Private Function SearchIxlaVia(ByVal Settings As tsCommSettings, _
                                     ByRef Data As Command.tsInstrument, _
                                     ByVal Address As Integer, _
                                     ByVal MasterOnly As Boolean) As IxlaVia.AsciiProtocol.eCODE

        Try
            Dim D As IxlaVia.DeviceBase
            Dim portType = GetPortType(Settings)
            Dim portAddress As String = GetPortAddress(Settings)

            'device found, if we pass this line a new device class has been created on the free heap
            D = New IxlaVia.DeviceBase(portType, portAddress, " "c, Address, False, 1)

            ' The MasterOnly argument, not Settings.MasterOnly, decides the slave flag here. That
            ' lets callers probe in master mode even after Settings.MasterOnly was cleared.
            If MasterOnly = False Then
                D.Slave = True
            Else
                D.Slave = False
            End If

            ' Reads the measure block into D.Measure. The description, serial number and type
            ' copied below come from that block.
            Dim resultCode = D.Read(D.Measure)

            If resultCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Data.Address = D.ReceiveAddress
                Data.ID = D.ReceiveID
                Data.InstrumentName = D.Measure.Description
                Data.SerialNumber = D.Measure.Serialnumber
                Data.DeviceType = D.Measure.Typ
            End If

            Return resultCode

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ' An exception is logged and reported as EXCEPTION_ERROR. That code is neither SUCCESS
            ' nor TIMEOUT_ERROR, so the fallback chain in SearchRS485Nodes stops for that address.
            Return IxlaVia.AsciiProtocol.eCODE.EXCEPTION_ERROR
        End Try

    End Function

    ''' <summary>
    ''' Probes one address with the HygroLog binary protocol at the rate in Settings.Baudrate. On
    ''' SUCCESS the DeviceDetect fields are copied into Data; otherwise Data is left as it was.
    ''' </summary>
    Private Function SearchA2000Device(ByVal Settings As tsCommSettings, _
                                        ByRef Data As Command.tsInstrument, _
                                        ByVal Address As Integer, _
                                        ByVal MasterOnly As Boolean) As IxlaVia.BinaryProtocol.eCODE

        Try
            Dim D As IxlaVia.HygroLogBase
            Dim portType = GetPortType(Settings)
            ' Settings.Baudrate is converted with CInt when the device object is built, so the
            ' value set by SearchRS485Nodes, "57600" or "19200", must read as a whole number.
            Dim portAddress As String = GetPortAddress(Settings)

            'device found, if we pass this line a new device class has been created on the free heap
            D = New IxlaVia.HygroLogBase(portType, portAddress, " "c, CInt(Settings.Baudrate), Address, False)

            If MasterOnly = False Then
                D.Slave = True
            Else
                D.Slave = False
            End If

            Dim resultCode = D.DetectInstrument()

            ' Only a SUCCESS from DetectInstrument copies data, so a caller that sees any other
            ' code must not read Data as a new result.
            If resultCode = IxlaVia.HygroLogBase.eCode.SUCCESS Then
                Data.Address = D.DeviceDetect.Address
                Data.ID = D.DeviceDetect.ID
                Data.InstrumentName = D.DeviceDetect.InstrumentName
                Data.SerialNumber = D.DeviceDetect.SerialNumber
                Data.DeviceType = D.DeviceDetect.DeviceType
            End If

            Return resultCode
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return IxlaVia.BinaryProtocol.eCODE.EXCEPTION_ERROR
        End Try

    End Function

#End Region

#Region " GetPortType "
    ''' <summary>
    ''' Maps the interface type in the settings onto the IxlaVia port type. An interface type not
    ''' listed here returns the enum's default value.
    ''' </summary>
    Private Function GetPortType(ByVal settings As tsCommSettings) As IxlaVia.Communication.ePortType

        Dim devPort As IxlaVia.Communication.ePortType

        If settings.InterfaceType = eInterface.COM Then
            devPort = IxlaVia.Communication.ePortType.COM
        ElseIf settings.InterfaceType = eInterface.USB Then
            devPort = IxlaVia.Communication.ePortType.USB
        ElseIf settings.InterfaceType = eInterface.ETHERNET Then
            devPort = IxlaVia.Communication.ePortType.TCP
        ElseIf settings.InterfaceType = eInterface.UART_API Then
            devPort = IxlaVia.Communication.ePortType.COM_API
        End If

        Return devPort
    End Function

#End Region

#Region " GetPortAddress "
    ''' <summary>
    ''' Picks the settings field that identifies the port for the chosen interface. For UART_API, as
    ''' for Ethernet, that field is IP_Address. Other interface types return Nothing.
    ''' </summary>
    Private Function GetPortAddress(ByVal settings As tsCommSettings) As String
        Dim portAddress As String

        If settings.InterfaceType = eInterface.COM Then
            portAddress = settings.CommPort
        ElseIf settings.InterfaceType = eInterface.USB Then
            portAddress = settings.USB_ID
        ElseIf settings.InterfaceType = eInterface.ETHERNET Then
            portAddress = settings.IP_Address
        ElseIf settings.InterfaceType = eInterface.UART_API Then
            portAddress = settings.IP_Address
        End If

        Return portAddress
    End Function

#End Region

#Region " GetItem "

    Public Function GetItem(ByVal Index As Integer) As Integer

        ' Only indices below Count - 1 are read. For example, with 3 rows, indices 0 and 1 return
        ' the row's address text as an Integer, and 2 or more return -1.
        If Index < ListView1.Items.Count - 1 Then
            Return CInt(ListView1.Items(Index).Text)
        Else
            Return -1          'nicht gefunden
        End If

    End Function

#End Region

#Region " btnAbort_Click "

    ''' <summary>
    ''' Only sets the flag. The running search sees it after its next DoEvents call and stops at its
    ''' next check.
    ''' </summary>
    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        AbortPressed = True
    End Sub

#End Region

#Region " FormClosing "

    ''' <summary>
    ''' Closing the form during a search is turned into an abort request. The close is cancelled so
    ''' the form stays until the search loop has stopped.
    ''' </summary>
    Private Sub frmNetSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If SearchInProgress Then
            e.Cancel = True
            AbortPressed = True
        End If

    End Sub

#End Region

End Class

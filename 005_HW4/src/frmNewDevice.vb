''' <summary>
''' Collects the settings for adding one instrument through a dialog that closes with DialogResult
''' OK or Cancel. At construction its combo boxes and labels are filled with localized text;
''' afterwards three public getters read the controls back. GetComSettings turns the interface
''' choice, the port box and the device-type position into a Protocol.tsCommSettings. GetDeviceData
''' maps the same device-type position to an ID letter and type number, plus the address box, and
''' GetDeviceMaster turns the master/slave choice into a Boolean. The interface combo's change
''' handler keeps the port label and box in step with the chosen interface, and the OK handler
''' checks the address text only for the third interface.
''' </summary>
Public Class frmNewDevice

    ''' <summary>
    ''' The controls must exist before InitLanguage writes to them, so InitializeComponent has to
    ''' run first.
    ''' </summary>
    Sub New()


        InitializeComponent()
        InitLanguage()
    End Sub


    ''' <summary>
    ''' Fills every label, button and list from the language file and then selects the first item of
    ''' each list; any exception is only logged, which can leave later controls with their designer
    ''' text and empty lists.
    ''' </summary>
    Private Sub InitLanguage()
        Try

            'Labels 
            lblAddress.Text = INI.ReadLanguageFile("[Form.NewDevice]", "000001")
            lblInterface.Text = INI.ReadLanguageFile("[Form.NewDevice]", "000002")
            lblMaster.Text = INI.ReadLanguageFile("[Form.NewDevice]", "000003")
            lblPort.Text = INI.ReadLanguageFile("[Form.NewDevice]", "000004")
            lblType.Text = INI.ReadLanguageFile("[Form.NewDevice]", "000005")


            'Combobox 
            cbInterface.Items.Clear()
            cbInterface.Items.Add(INI.ReadLanguageFile("[Form.NewDevice]", "000006"))
            cbInterface.Items.Add(INI.ReadLanguageFile("[Form.NewDevice]", "000007"))
            cbInterface.Items.Add(INI.ReadLanguageFile("[Form.NewDevice]", "000008"))

            ' GetDeviceMaster reads position 0 as master and position 1 as slave.
            cbMasterSlave.Items.Clear()
            cbMasterSlave.Items.Add(INI.ReadLanguageFile("[Form.NewDevice]", "000009"))
            cbMasterSlave.Items.Add(INI.ReadLanguageFile("[Form.NewDevice]", "000010"))


            'Buttons + Form
            btnOK.Text = INI.ReadLanguageFile("[Form.NewDevice]", "000011")
            btnCancel.Text = INI.ReadLanguageFile("[Form.NewDevice]", "000012")
            Me.Text = INI.ReadLanguageFile("[Form.NewDevice]", "000013")

            'Geräte Typ 
            cbDeviceTyp.Items.Clear()
            ' The 55 entries added here define indices 0 to 54, which GetDeviceData's Select Case
            ' and GetComSettings' baud-rate test rely on. Inserting, removing or reordering an
            ' entry shifts every later index, so both places must be changed to match.
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000001")) 'HYGROLOG NT ID L
            ' Reuses the first entry's key with a suffix, so index 1 shows the same base name as
            ' index 0 but maps to a different ID letter.
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000001") + " (HygroClip2)")
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000003")) 'HygroFlex 2
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000004")) 'HygroFlex 3
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000007")) 'HygroPalm 2
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000008")) 'HygroPalm 3
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000010")) 'HygroLab 2
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000011")) 'HygroLab 3
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000013")) 'I3-2
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000014")) 'I3-3
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000016")) 'M3
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000017")) 'HygroClip DI
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000018")) 'HygroClip Alarm
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000019")) 'HygroStat MB
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000101")) 'HygroToolLog
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000021")) 'DP4-2 GS
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000022"))    'HYGROCHRON I
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000023")) 'HYGROFLASH 10
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000032")) 'HYGROFLASH 20
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000033"))      'HYGROFLASH 30
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000034"))      'HYGROFLASH 40
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000042"))    'HYGROFLASH 100
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000043"))    'HYGROFLASH 40
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000045"))       'HYGRO SENSE 40
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000052"))      'HYGROFLASH 100S
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000053"))      'HYGROFLASH 100S1
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000055"))    'HYGROFLASH 110S 
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000062"))  'HYGROFLASH 10M
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000063"))       'Hygroflash Log 100s1
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000064")) 'HygroFlash FHC
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000065")) 'HygroFlash 5
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000072")) 'HygroClip RP
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000073")) 'HygroClip AD
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000083")) 'HygroLog HC DA
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000084")) 'HygroLog HC RP
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000085")) 'HygroLog HC AD
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000152")) 'HygroPoProbe-LF # RTU                           ID 'H'
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000153"))     'HygroPoProbe II LF # AC
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000155"))  'H3r5 # 
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "001120")) 'HygroFlash FM ID 'F'
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000106")) 'HygroFlash IR
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "002001")) 'HygroFlex-H
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "002002")) 'HygroMatic-LF
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "000077")) 'HygroCalVL
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "002003")) 'HygroFlash Max-P
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "002006")) 'MiniTherm/Flash
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "002004")) 'Flash HC3
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "002005")) 'Flash HC3-DI-32K
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "002007")) 'mini-DTRH
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "002008")) 'mini-DT-CO2
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "002009")) 'REALAY-HC
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "002010")) 'THT1-H
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "002011")) 'THT1-CO2
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "002012")) 'MAX-CO2 Loger
            cbDeviceTyp.Items.Add(INI.ReadLanguageFile("[DeviceNames]", "002013")) 'Hygro g3

            ' Each list starts on its first entry so that, after a successful load, the getters do
            ' not see an index of -1.
            cbDeviceTyp.SelectedIndex = 0
            ' Moving from -1 to 0 raises cbInterface_SelectedIndexChanged, which replaces the
            ' lblPort text set above with key 000014 and puts "1" in txbPort.
            cbInterface.SelectedIndex = 0
            cbMasterSlave.SelectedIndex = 0



        Catch ex As Exception
            ' A failure is logged and the dialog still opens, possibly with lists whose index
            ' stays -1.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the connection settings from the current selections. Neutral defaults are set first,
    ''' so the fields the chosen interface does not use keep them; then only the field belonging to
    ''' that interface is overwritten.
    ''' </summary>
    Public Function GetComSettings() As Protocol.tsCommSettings
        Dim CommSetting As New Protocol.tsCommSettings

        Try
            CommSetting.CommPort = "1"
            CommSetting.USB_ID = 0
            CommSetting.IP_Address = ""
            ' The cast takes the combo position as the enum's numeric value, so the item order in
            ' cbInterface has to match the enum.
            CommSetting.InterfaceType = CType(cbInterface.SelectedIndex, Protocol.eInterface)

            If CommSetting.InterfaceType = Protocol.eInterface.UART Then
                ' The port box text is copied unchanged, for example "3"; it is not checked for
                ' being numeric.
                CommSetting.CommPort = Me.txbPort.Text
            End If

            If CommSetting.InterfaceType = Protocol.eInterface.USB Then
                CommSetting.USB_ID = 0
            End If

            If CommSetting.InterfaceType = Protocol.eInterface.ETHERNET Then
                ' The same box holds the network address here; it has been through CheckIP only if
                ' the dialog was accepted with the OK button.
                CommSetting.IP_Address = Me.txbPort.Text
            End If
            ' Two device-type positions get the faster rate: index 0 (key 000001) and index 10
            ' (key 000016) give 57600. Every other index, including -1, gives 19200.
            If cbDeviceTyp.SelectedIndex = 0 Or cbDeviceTyp.SelectedIndex = 10 Then
                CommSetting.Baudrate = "57600"
            Else
                CommSetting.Baudrate = "19200"

            End If

            CommSetting.DataBits = "8"
            CommSetting.Parity = "none"
            CommSetting.StopBits = "1"
            CommSetting.MasterOnly = False
            CommSetting.IP_Port = 2101

            ' For USB the first enumerated device is used; with none attached, USB_ID keeps the 0
            ' set above.
            If CommSetting.InterfaceType = Protocol.eInterface.USB Then

                Dim devices As List(Of IxlaVia.USB.FT_DEVICE_INFO_NODE) = IxlaVia.USB.GetDeviceInfoList()
                If devices.Count > 0 Then
                    Dim nodeInfo As IxlaVia.USB.FT_DEVICE_INFO_NODE = devices.Item(0)
                    ' A nonzero location ID takes priority. Only when it is zero is the serial
                    ' number tried, giving for example "SN_ABC123" for serial "ABC123"; if both
                    ' are missing, USB_ID stays 0.
                    If CULng(nodeInfo.LocId) > 0 Then
                        CommSetting.USB_ID = (nodeInfo.LocId).ToString()
                    ElseIf (String.IsNullOrEmpty(nodeInfo.SerialNumber) = False) Then
                        CommSetting.USB_ID = String.Format("SN_{0}", nodeInfo.SerialNumber)
                    End If
                End If

            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)

            ' Any exception discards partial results and returns fixed serial defaults at 57600
            ' baud, so the caller always gets a filled structure.
            CommSetting.InterfaceType = Protocol.eInterface.UART
            CommSetting.Baudrate = "57600"
            CommSetting.DataBits = "8"
            CommSetting.Parity = "none"
            CommSetting.StopBits = "1"
            CommSetting.MasterOnly = False
            CommSetting.IP_Port = 2101

            CommSetting.CommPort = "1"
            CommSetting.USB_ID = 0
            CommSetting.IP_Address = ""
        End Try
        Return CommSetting
    End Function


    ''' <summary>
    ''' Translates the device-type selection into the instrument's ID letter and type number and
    ''' adds the bus address from the address box; the name and serial number are placeholders.
    ''' </summary>
    Public Function GetDeviceData() As Command.tsInstrument
        Dim DeviceData As New Command.tsInstrument
        Try

            ' "?" remains when the index is outside 0 to 54, for example -1 with an empty list.
            DeviceData.ID = "?"
            ' Indices 0 to 13 set only the ID and leave DeviceType at whatever a new tsInstrument
            ' holds; from 14 on both are set. Several indices share a letter and differ only in
            ' DeviceType; for example, 18 and 19 both give "F", with 32 and 33.
            Select Case cbDeviceTyp.SelectedIndex
                Case 0 : DeviceData.ID = "L"            'HYGROLOG NT 
                Case 1 : DeviceData.ID = "K"
                Case 2 : DeviceData.ID = "m"
                Case 3 : DeviceData.ID = "M"
                Case 4 : DeviceData.ID = "u"
                Case 5 : DeviceData.ID = "U"
                Case 6 : DeviceData.ID = "b"
                Case 7 : DeviceData.ID = "B"
                Case 8 : DeviceData.ID = "i"
                Case 9 : DeviceData.ID = "I"
                Case 10 : DeviceData.ID = "R"
                Case 11 : DeviceData.ID = "D"
                Case 12 : DeviceData.ID = "A"
                Case 13 : DeviceData.ID = "S"
                Case 14 : DeviceData.ID = "F" : DeviceData.DeviceType = 1
                Case 15 : DeviceData.ID = "F" : DeviceData.DeviceType = 21
                Case 16 : DeviceData.ID = "P" : DeviceData.DeviceType = 22
                Case 17 : DeviceData.ID = "P" : DeviceData.DeviceType = 23
                Case 18 : DeviceData.ID = "F" : DeviceData.DeviceType = 32
                Case 19 : DeviceData.ID = "F" : DeviceData.DeviceType = 33
                Case 20 : DeviceData.ID = "F" : DeviceData.DeviceType = 34
                Case 21 : DeviceData.ID = "F" : DeviceData.DeviceType = 42
                Case 22 : DeviceData.ID = "F" : DeviceData.DeviceType = 43
                Case 23 : DeviceData.ID = "F" : DeviceData.DeviceType = 45
                Case 24 : DeviceData.ID = "H" : DeviceData.DeviceType = 52
                Case 25 : DeviceData.ID = "H" : DeviceData.DeviceType = 53
                Case 26 : DeviceData.ID = "H" : DeviceData.DeviceType = 55
                Case 27 : DeviceData.ID = "F" : DeviceData.DeviceType = 62
                Case 28 : DeviceData.ID = "F" : DeviceData.DeviceType = 63
                Case 29 : DeviceData.ID = "F" : DeviceData.DeviceType = 64
                Case 30 : DeviceData.ID = "F" : DeviceData.DeviceType = 65
                Case 31 : DeviceData.ID = "F" : DeviceData.DeviceType = 72
                Case 32 : DeviceData.ID = "F" : DeviceData.DeviceType = 73
                Case 33 : DeviceData.ID = "H" : DeviceData.DeviceType = 83
                Case 34 : DeviceData.ID = "H" : DeviceData.DeviceType = 84
                Case 35 : DeviceData.ID = "H" : DeviceData.DeviceType = 85
                Case 36 : DeviceData.ID = "H" : DeviceData.DeviceType = 152
                Case 37 : DeviceData.ID = "H" : DeviceData.DeviceType = 153
                Case 38 : DeviceData.ID = "H" : DeviceData.DeviceType = 155
                Case 39 : DeviceData.ID = "F" : DeviceData.DeviceType = 120
                Case 40 : DeviceData.ID = "F" : DeviceData.DeviceType = 6
                Case 41 : DeviceData.ID = "f" : DeviceData.DeviceType = 1
                Case 42 : DeviceData.ID = "d" : DeviceData.DeviceType = 1
                Case 43 : DeviceData.ID = "H" : DeviceData.DeviceType = 78
                Case 44 : DeviceData.ID = "E" : DeviceData.DeviceType = 40
                Case 45 : DeviceData.ID = "E" : DeviceData.DeviceType = 50
                Case 46 : DeviceData.ID = "a" : DeviceData.DeviceType = 0
                Case 47 : DeviceData.ID = "a" : DeviceData.DeviceType = 1
                Case 48 : DeviceData.ID = "H" : DeviceData.DeviceType = 59
                Case 49 : DeviceData.ID = "F" : DeviceData.DeviceType = 20
                Case 50 : DeviceData.ID = "C" : DeviceData.DeviceType = 10
                Case 51 : DeviceData.ID = "F" : DeviceData.DeviceType = 110
                Case 52 : DeviceData.ID = "c" : DeviceData.DeviceType = 10
                Case 53 : DeviceData.ID = "G" : DeviceData.DeviceType = 4
                Case 54 : DeviceData.ID = "E" : DeviceData.DeviceType = 60
            End Select

            ' Val reads the leading number and ignores the rest, so "12" and "12x" both give 12
            ' and an empty box gives 0; no range check is done.
            DeviceData.Address = Val(Me.txbAdress.Text)
            DeviceData.InstrumentName = "???"
            DeviceData.SerialNumber = "???"


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)

            ' On failure the ID and text fields are reset, but Address and DeviceType keep
            ' whatever was set before the exception.
            DeviceData.ID = "?"
            DeviceData.InstrumentName = "???"
            DeviceData.SerialNumber = "???"
        End Try
        Return DeviceData
    End Function


    ''' <summary>
    ''' Returns True for the first master/slave entry and False for the second; with no selection
    ''' the Boolean's default, False, is returned.
    ''' </summary>
    Public Function GetDeviceMaster() As Boolean
        Dim mode As Boolean
        Try
            If Me.cbMasterSlave.SelectedIndex = 0 Then
                mode = True
            End If
            If Me.cbMasterSlave.SelectedIndex = 1 Then
                mode = False
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)

        End Try
        Return mode
    End Function

    ''' <summary>
    ''' Accepts the dialog. Only the third interface entry is validated: an address that CheckIP
    ''' rejects shows the localized message and returns without setting a result, so the dialog
    ''' stays open.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If cbInterface.SelectedIndex = 2 Then
                If CheckIP(txbPort.Text) = False Then
                    MsgBox(INI.ReadLanguageFile("[Form.NewDevice]", "000016"))
                    Exit Sub
                End If
            End If

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)

        End Try
    End Sub

    ''' <summary>
    ''' Adapts the port label and box to the interface, overwriting whatever the user typed. Serial
    ''' gets key 000014 and port "1"; USB gets a fixed label, "0" and a disabled box, since
    ''' GetComSettings finds the device itself; any other index is treated as network, with a preset
    ''' address.
    ''' </summary>
    Private Sub cbInterface_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbInterface.SelectedIndexChanged
        Try
            If cbInterface.SelectedIndex = 0 Then 'COM
                lblPort.Text = INI.ReadLanguageFile("[Form.NewDevice]", "000014")
                txbPort.Text = "1"
                txbPort.Enabled = True
            ElseIf cbInterface.SelectedIndex = 1 Then 'USB
                lblPort.Text = "USB"
                txbPort.Text = "0"
                txbPort.Enabled = False
            Else
                lblPort.Text = INI.ReadLanguageFile("[Form.NewDevice]", "000015")
                txbPort.Text = "192.168.1.1"
                txbPort.Enabled = True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)

        End Try

    End Sub

    Private Function CheckIP(ByVal addrToCheck As String) As Boolean
        Dim checked As Boolean
        Try
            Dim uri As System.Uri = Nothing
            checked = System.Uri.TryCreate(String.Format("tcp://{0}", addrToCheck), System.UriKind.Absolute, uri)
        Catch ex As Exception
            ' Any exception counts as an invalid address.
            checked = False
        End Try
        Return checked
    End Function

    ''' <summary>
    ''' Closes with Cancel without checking any values.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

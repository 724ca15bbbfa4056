' Writes the settings entered on the form to a unit, then copies the alarm limits the unit
' accepted into the unit database. It also shows the settings page for the chosen tree node and
' copies a unit's stored connection data onto a driver. UnitWriteProperties calls
' GetNewProperties, configures Device through SetComSettings and writes Device.Properties,
' retrying once if the write fails. SetHygroLogNTPortSettings applies the same mapping to any
' HygroLogNT driver passed in. Every method logs exceptions through Var.Event_Logg and does not
' rethrow them.
Option Explicit On

Partial Public Class frmsys
    Inherits MyBaseForm

#Region "programing fucktion"


    ''' <summary>
    ''' Index picks both the connection entry passed to SetComSettings and the row of
    ''' Var.StrMyUnitDB that receives the alarm limits. The stored baud rate is written under
    ''' INI_Index instead. The result is the code from the last write attempt, or SUCCESS on the
    ''' Ethernet path described below.
    ''' </summary>
    Public Function UnitWriteProperties(ByVal Index As Integer) As Protocol.eCODE
        Dim eRet As Protocol.eCODE
        Dim i As Integer

        Try


            ' GetNewProperties runs before the connection is set up and again before the retry and
            ' before the database copy, so each later step sees the form's current values.
            Call GetNewProperties()


            'sets device parameters
            Call SetComSettings(Index)


            ' When the connection is not master-only, the instrument is detected before the write.
            ' The result of that detection is not checked here.
            If Device.Slave Then
                Call Device.DetectInstrument()

            End If

            eRet = Protocol.eCODE.UNDEFINED

            eRet = Device.WriteProperties(Device.Properties)

            If eRet <> Protocol.eCODE.SUCCESS Then
                ' A failed write is retried once, with the form's values taken afresh. If the
                ' selected baud rate differs, it is tried first, and it is stored only once it is
                ' accepted.
                Call GetNewProperties()
                If Device.DeviceBaudrate <> cbBaudrate.SelectedItem Then
                    ' Ethernet gets no retry. Once the unit no longer answers at its old rate, the
                    ' selected baud rate is saved and the write counts as a success.
                    If Device.PortType = IxlaVia.Communication.ePortType.TCP Then
                        ' If the unit still answers at its old settings, the code from the first
                        ' failed write is returned unchanged and no baud rate is stored.
                        If Device.DetectInstrument() = Protocol.eCODE.SUCCESS Then Return eRet

                        IniFile.StrUnit(INI_Index).sUnitBaudrate = cbBaudrate.SelectedItem


                        eRet = Protocol.eCODE.SUCCESS
                    Else
                        ' For COM and USB, the driver switches to the selected rate before writing
                        ' again. It keeps that rate even if the second write fails, in which case
                        ' the failed code is returned and the stored rate stays as it was.
                        Device.DeviceBaudrate = cbBaudrate.SelectedItem
                        eRet = Device.WriteProperties(Device.Properties)
                        If eRet = Protocol.eCODE.SUCCESS Then
                            IniFile.StrUnit(INI_Index).sUnitBaudrate = cbBaudrate.SelectedItem

                        End If

                    End If
                Else
                    ' The baud rate is unchanged here, so after a 200 ms pause the same properties
                    ' are written once more, and that result is final.
                    System.Threading.Thread.Sleep(200)
                    eRet = Device.WriteProperties(Device.Properties)
                End If
            End If

            ' The empty branch means any failure skips the database copy, and the failing code is
            ' returned as it is.
            If eRet <> Protocol.eCODE.SUCCESS Then
            Else

                Call GetNewProperties()


                'Load 7 Probe 
                ReDim Var.StrMyUnitDB(Index).AlarmSettings(6)

                For i = 0 To 6


                    ' IsAnalogProbe is set only for indices 3 to 6. Entries 0 to 2 keep the value
                    ' ReDim gave them.
                    If i > 2 Then 'this is just for CO2 and PM1/PM2
                        Var.StrMyUnitDB(Index).AlarmSettings(i).IsAnalogProbe = Device.Properties.Probe(i).ProbeType = IxlaVia.HygroLogBase.eProbeType.ANALOG Or Device.Properties.Probe(i).ProbeType = IxlaVia.HygroLogBase.eProbeType.ANALOG_HUMI_TEMP
                    End If
                    Var.StrMyUnitDB(Index).AlarmSettings(i).Low1 = Device.Properties.Probe(i).Alert1Low
                    Var.StrMyUnitDB(Index).AlarmSettings(i).High1 = Device.Properties.Probe(i).Alert1High
                    Var.StrMyUnitDB(Index).AlarmSettings(i).Enable1 = Device.Properties.Probe(i).Alert1Enable

                    Var.StrMyUnitDB(Index).AlarmSettings(i).Low2 = Device.Properties.Probe(i).Alert2Low
                    Var.StrMyUnitDB(Index).AlarmSettings(i).High2 = Device.Properties.Probe(i).Alert2High
                    Var.StrMyUnitDB(Index).AlarmSettings(i).Enable2 = Device.Properties.Probe(i).Alert2Enable

                    Var.StrMyUnitDB(Index).AlarmSettings(i).Low3 = Device.Properties.Probe(i).Alert3Low
                    Var.StrMyUnitDB(Index).AlarmSettings(i).High3 = Device.Properties.Probe(i).Alert3High
                    Var.StrMyUnitDB(Index).AlarmSettings(i).Enable3 = Device.Properties.Probe(i).Alert3Enable
                    ' The serial number comes from Device.StatusInfo rather than from the written
                    ' properties, so it reflects the status the driver last holds.
                    Var.StrMyUnitDB(Index).AlarmSettings(i).SerialNumber = Device.StatusInfo.Probe(i).SerialNumber

                Next

                'Load 2 Logic Alarm
                ReDim Var.StrMyUnitDB(Index).LogicAlarmSettings(1)

                ' Probe slot 7 is not one of the seven probes above. Its alert 1 and alert 2
                ' enable flags and high values become the two logic alarms, and its low and alert
                ' 3 values are not copied.
                Var.StrMyUnitDB(Index).LogicAlarmSettings(0).Enable = Device.Properties.Probe(7).Alert1Enable
                Var.StrMyUnitDB(Index).LogicAlarmSettings(0).Value = Device.Properties.Probe(7).Alert1High

                Var.StrMyUnitDB(Index).LogicAlarmSettings(1).Enable = Device.Properties.Probe(7).Alert2Enable
                Var.StrMyUnitDB(Index).LogicAlarmSettings(1).Value = Device.Properties.Probe(7).Alert2High

            End If


            Return eRet
        Catch ex As Exception
            ' After logging, the function ends without a Return, so the caller receives the
            ' default value of Protocol.eCODE rather than a device code.
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    Private Sub BtnCancel_Click(sender As Object, e As System.EventArgs) Handles BtnCancel.Click
        Try

            ' Cancel closes the form without calling UnitWriteProperties, so nothing is sent to
            ' the unit.
            Me.Close()
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub frmsys_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' The Closing handler runs on every way the form closes, including Cancel, so the flag
            ' is set each time.
            Var.LastFocusTreeView = True
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the page of the selected node (tree built in SetSys), matched by its language text.
    ''' Inferred from the pages' contents, as no text names the nodes: 000004 is the user info start
    ''' page, Werte the display, Grundfunktionen the country settings, Alarme the sounds; the probe
    ''' node has the overview page and its children Out1-3 the probe groups; the module children
    ''' and the relay nodes show one control each of the option page.
    ''' </summary>
    Private Sub trvSYS_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TrvSYS.AfterSelect
        Try
            ' The pages fill the same area and the groups of Panel1h and Panel1L lie on each other,
            ' so all are hidden first.
            For Each Ctl As Control In New Control() {Panel1a, Panel1b, Panel1c, Panel1d, Panel1e, Panel1f, Panel1g, Panel1h, Panel1h0, Panel1i, Panel1j, Panel1k, Panel1L, _
                                                       GrpBF1, GrpBF2, GrpBF3, GrpBFD, OptionProbe(0), OptionProbe(1), OptionProbe(2), OptionProbe(3), Relais1, Relais2}
                Ctl.Visible = False
            Next

            Dim Page As Panel = Nothing
            Dim Group As Control = Nothing
            Dim Title As Label = Nothing
            ' Node text is compared with language-file strings read again on each selection. The
            ' first matching case wins, and text that matches no case leaves every page hidden.
            ' For example, the node whose text equals entry 000017 shows Panel1h with only GrpBF2
            ' and copies that text into Lbl1h_Title.
            Select Case e.Node.Text
                Case Var.INI.ReadLanguageFile("[form.sys]", "000001") : Page = Panel1b
                Case Var.INI.ReadLanguageFile("[form.sys]", "000002") : Page = Panel1k
                Case Var.INI.ReadLanguageFile("[form.sys]", "000003") : Page = Panel1d
                Case Var.INI.ReadLanguageFile("[form.sys]", "000004") : Page = Panel1a
                Case Var.INI.ReadLanguageFile("[form.sys]", "000049") : Page = Panel1h0 : Title = lbl1h0_title
                Case Var.INI.ReadLanguageFile("[form.sys]", "000016") : Page = Panel1h : Group = GrpBF1 : Title = Lbl1h_Title
                Case Var.INI.ReadLanguageFile("[form.sys]", "000017") : Page = Panel1h : Group = GrpBF2 : Title = Lbl1h_Title
                Case Var.INI.ReadLanguageFile("[form.sys]", "000018") : Page = Panel1h : Group = GrpBF3 : Title = Lbl1h_Title
                Case Var.INI.ReadLanguageFile("[form.sys]", "000006") : Page = Panel1e
                Case Var.INI.ReadLanguageFile("[form.sys]", "000007") : Page = Panel1f
                Case Var.INI.ReadLanguageFile("[form.sys]", "000008") : Page = Panel1j
                Case Var.INI.ReadLanguageFile("[form.sys]", "000009") : Page = Panel1i
                Case Var.INI.ReadLanguageFile("[form.sys]", "000010") : Page = Panel1g
                Case Var.INI.ReadLanguageFile("[form.sys]", "000011") : Page = Panel1c
                Case Var.INI.ReadLanguageFile("[form.sys]", "000012") : Page = Panel1L : Title = lbl1L_Title
                Case Var.INI.ReadLanguageFile("[form.sys]", "000019") : Page = Panel1L : Group = OptionProbe(0) : Title = lbl1L_Title
                Case Var.INI.ReadLanguageFile("[form.sys]", "000020") : Page = Panel1L : Group = OptionProbe(1) : Title = lbl1L_Title
                Case Var.INI.ReadLanguageFile("[form.sys]", "000021") : Page = Panel1L : Group = OptionProbe(2) : Title = lbl1L_Title
                Case Var.INI.ReadLanguageFile("[form.sys]", "000022") : Page = Panel1L : Group = OptionProbe(3) : Title = lbl1L_Title
                Case Var.INI.ReadLanguageFile("[form.sys]", "000023") : Page = Panel1L : Group = GrpBFD : Title = lbl1L_Title
                Case Var.INI.ReadLanguageFile("[form.sys1r]", "000031") : Page = Panel1L : Group = Relais1 : Title = lbl1L_Title
                Case Var.INI.ReadLanguageFile("[form.sys1r]", "000032") : Page = Panel1L : Group = Relais2 : Title = lbl1L_Title
            End Select

            ' A case sets only what it needs. The overview nodes 000049 and 000012 show their page
            ' and title with none of its groups.
            If Page IsNot Nothing Then Page.Visible = True
            If Group IsNot Nothing Then Group.Visible = True
            If Title IsNot Nothing Then Title.Text = e.Node.Text
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Address, ID and baud rate come from the unit's stored entry, and the port comes from
    ''' Var.INI.GetComSettings for the same index. The three interface checks are independent, so
    ''' any other interface type leaves PortType and PortAddress as they were.
    ''' </summary>
    Private Sub SetComSettings(ByVal INI_Index As Integer)

        Try
            Dim connSettings As Protocol.tsCommSettings = Var.INI.GetComSettings(INI_Index)

            'Set address
            Device.Address = IniFile.StrUnit(INI_Index).byUnitAddress
            Device.DeviceID = IniFile.StrUnit(INI_Index).sUnitID
            'Set Baudrate
            Device.DeviceBaudrate = IniFile.StrUnit(INI_Index).sUnitBaudrate
            ' Slave is the inverse of MasterOnly. UnitWriteProperties uses this flag to decide
            ' whether to detect the instrument before writing.
            Device.Slave = Not connSettings.MasterOnly

            If connSettings.InterfaceType = Protocol.eInterface.COM_PORT Then
                Device.PortType = IxlaVia.Communication.ePortType.Com
                Device.PortAddress = connSettings.CommPort
            End If

            If connSettings.InterfaceType = Protocol.eInterface.USB Then
                Device.PortType = IxlaVia.Communication.ePortType.USB
                Device.PortAddress = connSettings.USB_ID
            End If

            If connSettings.InterfaceType = Protocol.eInterface.ETHERNET Then
                Device.PortType = IxlaVia.Communication.ePortType.TCP
                Device.PortAddress = connSettings.IP_Address
            End If

        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shared, so a caller without a form instance can configure its own driver with the same
    ''' mapping as SetComSettings. If driverRef is Nothing, the first property assignment raises a
    ''' NullReferenceException, which is only logged.
    ''' </summary>
    Public Shared Sub SetHygroLogNTPortSettings(ByVal IniIndex As Integer, ByVal driverRef As IxlaVia.HygroLogNT)
        Try

            Dim connSettings As Protocol.tsCommSettings = Var.INI.GetComSettings(IniIndex)

            'Set address
            driverRef.Address = IniFile.StrUnit(IniIndex).byUnitAddress
            driverRef.DeviceID = IniFile.StrUnit(IniIndex).sUnitID
            'Set Baudrate
            driverRef.DeviceBaudrate = IniFile.StrUnit(IniIndex).sUnitBaudrate
            driverRef.Slave = Not connSettings.MasterOnly

            If connSettings.InterfaceType = Protocol.eInterface.COM_PORT Then
                driverRef.PortType = IxlaVia.Communication.ePortType.Com
                driverRef.PortAddress = connSettings.CommPort
            End If

            If connSettings.InterfaceType = Protocol.eInterface.USB Then

                driverRef.PortType = IxlaVia.Communication.ePortType.USB
                driverRef.PortAddress = connSettings.USB_ID

            End If

            If connSettings.InterfaceType = Protocol.eInterface.ETHERNET Then

                driverRef.PortType = IxlaVia.Communication.ePortType.TCP
                driverRef.PortAddress = connSettings.IP_Address

            End If

        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region


End Class

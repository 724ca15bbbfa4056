' Part of a user control for editing alarm settings. It binds probe alarm objects to child
' controls, keeps an event profile's relay choice as a comma-separated text, and shows or hides
' option groups as check boxes change. WriteReport walks the whole of m_Settings and writes it as
' labelled text, using small lookup helpers to turn stored IDs into names. Most handlers act on
' m_Settings or on the object in m_SelectedSetting and refresh bsEventProfil after writing to it
' directly. ShowRelais must run before relay check changes are written back, because it is what
' attaches clbRelais_ItemCheck.
#Region "Imports"

Imports System.Net.Mail
Imports System.IO

#End Region

Partial Public Class uCtrlAlarmConfig
    Inherits System.Windows.Forms.UserControl

#Region "Events"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Makes sure the profile holds at least seven probe alarms (indices 0 to 6), then binds each
    ''' uCtrlProbeAlarm in uxUserAlarmPanel whose Tag equals an index to that entry. For example, a
    ''' profile with three probe alarms gets four new ManualProbeAlarm objects appended before
    ''' binding.
    ''' </summary>
    Private Sub SetProbeAlarmBinding(ByVal profil As Alarm.UserAlarm)

        ' Alarme
        For i = 0 To 6
            ' gibt es den ProbeAlarm im Profil schon
            If (profil.ProbeAlarms.Count <= i) Then
                ' Padding happens before the control search so that ProbeAlarms(i) below always
                ' exists.
                profil.ProbeAlarms.Add(New Alarm.ManualProbeAlarm)
            End If

            For Each uc As Control In uxUserAlarmPanel.Controls
                If TypeOf uc Is uCtrlProbeAlarm Then
                    ' the corresponding uc is found, now set the datasource
                    If uc.Tag = i Then
                        ' Binding the object itself means edits in the child control change the
                        ' profile directly, and CopyProbeData can find the slot by reference.
                        DirectCast(uc, uCtrlProbeAlarm).bsProbeAlarm.DataSource = profil.ProbeAlarms(i)
                    End If
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Replaces the sender's probe alarm with a clone of the one before it and rebinds the sender
    ''' to the copy. The slot is found by reference against the sender's data source, so it only
    ''' acts while a UserAlarm is selected and the bindings come from SetProbeAlarmBinding.
    ''' </summary>
    Private Sub CopyProbeData(ByVal sender As Object, ByVal e As EventArgs)

        If TypeOf m_SelectedSetting Is Alarm.UserAlarm Then
            Dim uc As uCtrlProbeAlarm = DirectCast(sender, uCtrlProbeAlarm)
            Dim Alarm As Alarm.UserAlarm = DirectCast(m_SelectedSetting, Alarm.UserAlarm)
            ' The search starts at 1 because each copy comes from index i - 1, so the first probe
            ' has nothing to copy from.
            For i = 1 To 6
                If Alarm.ProbeAlarms(i) Is uc.bsProbeAlarm.DataSource Then
                    Alarm.ProbeAlarms(i) = DirectCast(Alarm.ProbeAlarms(i - 1).Clone, Alarm.ManualProbeAlarm)
                    uc.bsProbeAlarm.DataSource = Alarm.ProbeAlarms(i)
                End If
            Next
        End If

    End Sub

    Private Sub lbProbeAffected_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Handling this event replaces the grid's default error dialog, and the faulty value is
    ''' cancelled.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        e.Cancel = True
    End Sub

    Private Sub rbSmtp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSmtp.CheckedChanged
        ' WriteReport reads this flag to choose between the MAPI line and the SMTP block.
        m_Settings.EmailSettings.EnableSMTP = rbSmtp.Checked
    End Sub

    ''' <summary>
    ''' Writes the settings as plain labelled lines in this order: general values, mail server, time
    ''' profiles, event profiles, user alarms and alarm schemas, with a blank line after each block.
    ''' Labels come from the control captions or LNG, so the report follows the UI language. Any
    ''' exception is logged and ends the report at that point, leaving earlier lines in the writer.
    ''' </summary>
    Public Sub WriteReport(ByVal writer As StreamWriter)
        Try
            writer.WriteLine(Label6.Text)
            writer.WriteLine(Label9.Text & ": " & m_Settings.MonthsBeforeArchive)
            writer.WriteLine(Label10.Text & ": " & m_Settings.ArchiveMaxAlarmCount)
            writer.WriteLine(Label11.Text & ": " & m_Settings.RunControlTimeout)
            writer.WriteLine(Label14.Text & ": " & m_Settings.TestAlarmInterval)
            writer.WriteLine(lblGpBattAlarm.Text & ": " & m_Settings.WirelessAlarmBatteryLowLimit)

            writer.WriteLine()

            If Not m_Settings.EmailSettings.EnableSMTP Then
                writer.WriteLine(gbEmailServer.Text & ": " & rbMapi.Text)
            Else
                writer.WriteLine(gbEmailServer.Text & ": " & rbSmtp.Text)
                writer.WriteLine(Label25.Text & ": " & m_Settings.EmailSettings.ServerName)
                writer.WriteLine(Label3.Text & ": " & m_Settings.EmailSettings.UserName)
                ' The password is never written, only a fixed mask.
                writer.WriteLine(Label4.Text & ": ***")
                writer.WriteLine(Label22.Text & ": " & m_Settings.EmailSettings.SenderAddress)
            End If

            writer.WriteLine()

            ' Zeitprofile
            For Each TimeProfil In m_Settings.TimeProfiles
                ' The first time profile in the list is left out of the report.
                If m_Settings.TimeProfiles.IndexOf(TimeProfil) <> 0 Then
                    writer.WriteLine(TimeProfil.Name)
                    ' BoolText already starts with ": ", so no separator is added here.
                    writer.WriteLine(LNG("$093") & BoolText(TimeProfil.EnableTimeDelay))
                    If TimeProfil.EnableTimeDelay Then
                        ' Only one delay value is written: the occurrence delay when that mode is
                        ' on, otherwise the time delay.
                        If TimeProfil.EnableOccurrenceDelay Then
                            writer.WriteLine(LNG("$094") & ": " & TimeProfil.OccurrenceDelay)
                        Else
                            writer.WriteLine(LNG("$093") & ": " & TimeProfil.TimeDelay)
                        End If
                    End If
                    writer.WriteLine(LNG("$095") & BoolText(TimeProfil.RepeatEnable))
                    If TimeProfil.RepeatEnable Then
                        writer.WriteLine(LNG("$097") & BoolText(TimeProfil.RepeatConfirmed))
                        writer.WriteLine(LNG("$098") & ": " & TimeProfil.RepeatMaxCount)
                        writer.WriteLine(LNG("$099") & ": " & TimeProfil.RepeatInterval)
                    End If
                    writer.WriteLine(LNG("$100") & BoolText(TimeProfil.EnableTimeWindow))
                    If TimeProfil.EnableTimeWindow Then
                        writer.WriteLine(LNG("$102") & BoolText(TimeProfil.InvertTimeWindow))
                        writer.WriteLine(LNG("$103") & BoolText(TimeProfil.Monday))
                        writer.WriteLine(LNG("$104") & BoolText(TimeProfil.Tuesday))
                        writer.WriteLine(LNG("$105") & BoolText(TimeProfil.Wednesday))
                        writer.WriteLine(LNG("$106") & BoolText(TimeProfil.Thursday))
                        writer.WriteLine(LNG("$107") & BoolText(TimeProfil.Friday))
                        writer.WriteLine(LNG("$108") & BoolText(TimeProfil.Saturday))
                        writer.WriteLine(LNG("$109") & BoolText(TimeProfil.Sunday))
                        writer.WriteLine(LNG("$110") & ": " & TimeProfil.TimeWindowBegin.ToShortTimeString)
                        writer.WriteLine(LNG("$111") & ": " & TimeProfil.TimeWindowEnd.ToShortTimeString)
                    End If
                    writer.WriteLine()
                End If
            Next

            ' Eventprofile
            For Each Profil In m_Settings.EventProfiles
                ' As with time profiles, the first event profile is not reported.
                If m_Settings.EventProfiles.IndexOf(Profil) <> 0 Then
                    writer.WriteLine(Profil.Name)
                    writer.WriteLine(uxEmailCheck.Text & BoolText(Profil.SendMail))
                    writer.WriteLine(uxSoundCheck.Text & BoolText(Profil.PlaySound))
                    writer.WriteLine(uxPrintCheck.Text & BoolText(Profil.PrintProtocoll))

                    If Profil.SendMail Then
                        writer.WriteLine(Label13.Text)
                        writer.WriteLine(Profil.MailAdresses)
                        writer.WriteLine(CheckBox1.Text & BoolText(Profil.SmsMode))
                    End If
                    If Profil.PlaySound Then
                        writer.WriteLine(Profil.SoundFile)
                    End If
                    If Profil.PrintProtocoll Then
                        writer.WriteLine(Profil.PrinterName)
                    End If

                    If Profil.ExecuteApplication Then
                        writer.WriteLine(uxAppCheck.Text & ": " & Profil.ApplicationName)
                    End If

                    If Profil.SwitchRelais Then
                        writer.WriteLine(uxSwitchRelais.Text & ": ")
                        ' RelaisName is kept as "serial-number" pairs joined by commas, as built
                        ' in clbRelais_ItemCheck. Only the last character is read as the relay
                        ' number, so "1234-2" prints as relay 3 of 1234, since the stored number
                        ' is zero-based.
                        For Each s As String In Profil.RelaisName.Split(","c)
                            If s.Contains("-") Then
                                Dim Serial As String = s.Split("-"c)(0)
                                Dim Relais As Integer = Val(s.Chars(s.Length - 1))
                                ' Because + binds tighter than &, Relais + 1 is added before
                                ' joining the text.
                                writer.WriteLine("  " & LNG("$305Relais") & " " & Relais + 1 & " (" & Serial & ")")
                            End If
                        Next
                    End If

                    writer.WriteLine()
                End If
            Next

            ' Benutzeralarme
            For Each UserAlarm In m_Settings.UserAlarms
                writer.WriteLine(UserAlarm.Name)
                writer.WriteLine(LNG("$309Bedingung") & BoolText(UserAlarm.Condition.Enable))
                If UserAlarm.Condition.Enable Then
                    writer.WriteLine(LNG("$310Gerät") & " : " & UserAlarm.Condition.DeviceSerial)
                    ' InputIndex is zero-based; 0 is printed as 1, matching the Input1 and Input2
                    ' items in FillDigitalInputComboBox.
                    writer.WriteLine(LNG("$311Input") & " : " & UserAlarm.Condition.InputIndex + 1)
                    writer.WriteLine(LNG("$312Trigger") & " : " & UserAlarm.Condition.TriggerValue)
                End If
                ' Loops over the actual count, so a profile that was never bound through
                ' SetProbeAlarmBinding may list fewer than seven probes.
                For i = 0 To UserAlarm.ProbeAlarms.Count - 1
                    writer.WriteLine(LNG("$241Probe") & " " & i + 1 & BoolText(UserAlarm.ProbeAlarms(i).Enable))
                    If UserAlarm.ProbeAlarms(i).Enable Then
                        ' Feuchte
                        If Not UserAlarm.ProbeAlarms(i).HumiEnable Then
                            writer.WriteLine(LNG("$079Feuchte") & BoolText(False))
                        Else
                            writer.WriteLine(LNG("$079Feuchte") & " " & LNG("$076Lo") & " : " & UserAlarm.ProbeAlarms(i).HumiLow)
                            writer.WriteLine(LNG("$079Feuchte") & " " & LNG("$077Hi") & " : " & UserAlarm.ProbeAlarms(i).HumiHigh)
                            writer.WriteLine(LNG("$079Feuchte") & " " & LNG("$078Hy") & " : " & UserAlarm.ProbeAlarms(i).HumiHysterese)
                        End If

                        ' Temperatur
                        If Not UserAlarm.ProbeAlarms(i).TempEnable Then
                            writer.WriteLine(LNG("$080Temp") & BoolText(False))
                        Else
                            writer.WriteLine(LNG("$080Temp") & " " & LNG("$076Lo") & " : " & UserAlarm.ProbeAlarms(i).TempLow)
                            writer.WriteLine(LNG("$080Temp") & " " & LNG("$077Hi") & " : " & UserAlarm.ProbeAlarms(i).TempHigh)
                            writer.WriteLine(LNG("$080Temp") & " " & LNG("$078Hy") & " : " & UserAlarm.ProbeAlarms(i).TempHysterese)
                        End If

                        ' Calc
                        If Not UserAlarm.ProbeAlarms(i).CalcEnable Then
                            writer.WriteLine(LNG("$081Calc") & BoolText(False))
                        Else
                            writer.WriteLine(LNG("$081Calc") & " " & LNG("$076Lo") & " : " & UserAlarm.ProbeAlarms(i).CalcLow)
                            writer.WriteLine(LNG("$081Calc") & " " & LNG("$077Hi") & " : " & UserAlarm.ProbeAlarms(i).CalcHigh)
                            writer.WriteLine(LNG("$081Calc") & " " & LNG("$078Hy") & " : " & UserAlarm.ProbeAlarms(i).CalcHysterese)
                        End If
                    End If
                Next

                writer.WriteLine()
            Next

            ' Schemata
            For Each Schema In m_Settings.AlarmSchemas
                writer.WriteLine(Schema.Name)

                For Each Alarms In Schema.Alarms
                    ' Each schema entry is stored as IDs; the Get helpers turn them into names and
                    ' give "??" for any ID they cannot find.
                    writer.WriteLine(GetAlarmText(Alarms.AlarmID) & " | " & GetPriority(Alarms.AlarmPriority) & " | " & _
                                     GetTimeProfil(Alarms.TimeProfil) & " | " & GetEventProfil(Alarms.EventProfil))
                Next

                writer.WriteLine()
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' IDs below 100 are built-in alarms, looked up first in m_HW4AlarmList and then in
    ''' m_AlarmList, so the HW4 name wins if both hold the same value. IDs of 100 and above are user
    ''' alarms, for example 120 is matched against UserAlarm.ID.
    ''' </summary>
    Private Function GetAlarmText(ByVal id As Integer) As String

        If id < 100 Then
            For Each nv As NameValueClass In m_HW4AlarmList
                If nv.Value = id Then
                    Return nv.Name
                End If
            Next

            For Each nv As NameValueClass In m_AlarmList
                If nv.Value = id Then
                    Return nv.Name
                End If
            Next
        Else
            For Each UserAlarm As Alarm.UserAlarm In m_Settings.UserAlarms
                If UserAlarm.ID = id Then
                    Return UserAlarm.Name
                End If
            Next
        End If

        Return "??"

    End Function

    ''' <summary>
    ''' Linear search of m_PriorityList by value; the first match wins and "??" marks an unknown
    ''' priority.
    ''' </summary>
    Private Function GetPriority(ByVal id As Integer) As String

        For Each nv As NameValueClass In m_PriorityList
            If nv.Value = id Then
                Return nv.Name
            End If
        Next

        Return "??"

    End Function

    ''' <summary>
    ''' Returns the name of the first time profile with this ID, or "??".
    ''' </summary>
    Private Function GetTimeProfil(ByVal id As Integer) As String

        For Each TimeProfil In m_Settings.TimeProfiles
            If TimeProfil.ID = id Then
                Return TimeProfil.Name
            End If
        Next

        Return "??"

    End Function

    ''' <summary>
    ''' Returns the name of the first event profile with this ID, or "??".
    ''' </summary>
    Private Function GetEventProfil(ByVal id As Integer) As String

        For Each Profil In m_Settings.EventProfiles
            If Profil.ID = id Then
                Return Profil.Name
            End If
        Next

        Return "??"

    End Function

    ''' <summary>
    ''' Returns ": " plus a word from the protocol section of the language file, so callers append
    ''' it straight after a label.
    ''' </summary>
    Private Function BoolText(ByVal boolValue As Boolean) As String
        If boolValue Then
            Return ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000029")
        Else
            Return ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000030")
        End If

    End Function

    ''' <summary>
    ''' The delay group is shown only while its check box is set; the same pattern follows for
    ''' repeat, active time and condition.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        uxDelayGroup.Visible = CheckBox6.Checked
    End Sub

    Private Sub CheckBox14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox14.CheckedChanged
        uxRepeatGroup.Visible = CheckBox14.Checked
    End Sub

    Private Sub ckbUseActivetime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbUseActivetime.CheckedChanged
        uxActivTimeGroup.Visible = ckbUseActivetime.Checked
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        gbCondition.Visible = CheckBox4.Checked
    End Sub

    ''' <summary>
    ''' Lists the serial numbers of devices whose DeviceID is a substring of "AKLC" (for example
    ''' "K") and binds the two input choices with values 0 and 1. The unit table is read from index
    ''' 1, so entry 0 is never listed.
    ''' </summary>
    Private Sub FillDigitalInputComboBox()

        Dim l As List(Of NameValueClass)

        cbDigitalInput.Items.Clear()

        For i = 1 To Var.StrMyUnitDB.Length - 1
            If "AKLC".Contains(Var.StrMyUnitDB(i).MyData.DeviceID) Then
                cbDigitalInput.Items.Add(Var.StrMyUnitDB(i).MyData.SerialNumber)
            End If
        Next

        l = New List(Of NameValueClass)
        l.Add(New NameValueClass(LNG("$313Input1"), 0))
        l.Add(New NameValueClass(LNG("$314Input2"), 1))
        ' ValueMember and DisplayMember are set before DataSource so the combo shows names from
        ' the first bind.
        Me.cbDigitalInputIndex.ValueMember = "Value"
        Me.cbDigitalInputIndex.DisplayMember = "Name"
        Me.cbDigitalInputIndex.DataSource = l

    End Sub

    ''' <summary>
    ''' Opens a colour picker seeded with the stored ARGB value; only OK stores the new colour as an
    ''' ARGB integer and calls UpdateColors, and Cancel leaves the setting as it was.
    ''' </summary>
    Private Sub btLowPrioColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLowPrioColor.Click

        Dim cd As New ColorDialog()

        cd.Color = Color.FromArgb(Settings.LowPriorityColor)

        If cd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Settings.LowPriorityColor = cd.Color.ToArgb
            UpdateColors()
        End If

    End Sub

    Private Sub btMidPrioColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btMidPrioColor.Click

        Dim cd As New ColorDialog()

        cd.Color = Color.FromArgb(Settings.MidPriorityColor)

        If cd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Settings.MidPriorityColor = cd.Color.ToArgb
            UpdateColors()
        End If

    End Sub

    Private Sub btHighPrioColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHighPrioColor.Click

        Dim cd As New ColorDialog()

        cd.Color = Color.FromArgb(Settings.HighPriorityColor)

        If cd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Settings.HighPriorityColor = cd.Color.ToArgb
            UpdateColors()
        End If

    End Sub

    ''' <summary>
    ''' Uses the MailAddress constructor only as a check: a text it cannot parse throws and turns
    ''' the box salmon. Empty text counts as valid and gets the normal window colour.
    ''' </summary>
    Private Sub TextBox11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged
        Try
            If Not String.IsNullOrEmpty(TextBox11.Text) Then
                Dim mail As New MailAddress(TextBox11.Text)
            End If
            TextBox11.BackColor = Color.FromKnownColor(KnownColor.Window)
        Catch ex As Exception
            TextBox11.BackColor = Color.Salmon
        End Try

    End Sub

    ''' <summary>
    ''' A typed 0 is replaced with 1. Setting Text raises this event again, but "1" parses to 1, so
    ''' it stops there. Text that is not a number is left as typed.
    ''' </summary>
    Private Sub TextBox10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox10.TextChanged
        Dim numberOfMails As Integer = 1
        If Integer.TryParse(TextBox10.Text, numberOfMails) Then
            If numberOfMails = 0 Then
                TextBox10.Text = "1"
            End If
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the printer list from Tools.GetPrinterList each time it is called.
    ''' </summary>
    Private Sub FillPrinterComboBox()

        cbPrinters.Items.Clear()

        For Each s As String In Tools.GetPrinterList
            cbPrinters.Items.Add(s)
        Next

    End Sub

    ''' <summary>
    ''' Adds one item per relay of each device from index 1 on that has a Relais array and a
    ''' DeviceID other than "F". Relay numbers are zero-based, so a device with two relays gives
    ''' items 0 and 1.
    ''' </summary>
    Private Sub FillRelaisListBox()

        clbRelais.Items.Clear()

        For i = 1 To Var.StrMyUnitDB.Length - 1
            If Not Var.StrMyUnitDB(i).MyData.Relais Is Nothing And Var.StrMyUnitDB(i).MyData.DeviceID <> "F" Then
                For rn = 0 To Var.StrMyUnitDB(i).MyData.Relais.Length - 1
                    Dim ri As New RelaisItem(Var.StrMyUnitDB(i).MyData.InstrumentName, Var.StrMyUnitDB(i).MyData.SerialNumber, rn)
                    clbRelais.Items.Add(ri)
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the list and checks the relays named in the profile's RelaisName. A pair with no
    ''' matching device item is added as a checked "unknown" item, so the saved choice survives when
    ''' the device is absent.
    ''' </summary>
    Private Sub ShowRelais(ByVal profil As Alarm.EventProfil)

        FillRelaisListBox()

        ' The handler is removed so that the SetItemChecked calls below do not rewrite RelaisName
        ' while it is still being read; it is attached again at the end, and this is the only
        ' place it is attached.
        RemoveHandler clbRelais.ItemCheck, AddressOf clbRelais_ItemCheck
        If profil.RelaisName > "" Then
            For Each s As String In profil.RelaisName.Split(","c)
                Dim Serial As String = s.Split("-"c)(0)
                ' As in WriteReport, only the last character is taken as the relay number, so
                ' "5678-1" gives serial 5678 and relay 1.
                Dim Relais As Integer = Val(s.Chars(s.Length - 1))
                Dim found As Boolean = False

                For i = 0 To clbRelais.Items.Count - 1
                    Dim ri As RelaisItem = CType(clbRelais.Items(i), RelaisItem)
                    If ri.Serial = Serial And ri.RelaisNumber = Relais Then
                        ri.Selected = True
                        found = True
                        clbRelais.SetItemChecked(i, True)
                    End If
                Next

                If Not found Then
                    Dim ri As New RelaisItem(LNG("$304Unbekannt"), Serial, Relais)
                    ri.Selected = True
                    clbRelais.Items.Add(ri, True)
                End If
            Next
        End If
        AddHandler clbRelais.ItemCheck, AddressOf clbRelais_ItemCheck

    End Sub

    ''' <summary>
    ''' ItemCheck fires before the list updates its checked state, so the new state is taken from
    ''' e.NewValue and kept in the item's Selected flag. RelaisName is then rebuilt from every
    ''' selected item in list order, for example "1234-0,5678-1".
    ''' </summary>
    Private Sub clbRelais_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        Dim profil As Alarm.EventProfil = DirectCast(bsEventProfil.DataSource, Alarm.EventProfil)
        Dim ri As RelaisItem

        For i = 0 To clbRelais.Items.Count - 1
            ri = CType(clbRelais.Items(i), RelaisItem)
            If i = e.Index Then
                ri.Selected = (e.NewValue = CheckState.Checked)
            End If
        Next

        ' Starting from empty means unchecked relays drop out of the string.
        profil.RelaisName = ""

        For Each item In clbRelais.Items
            Dim Relais As RelaisItem = CType(item, RelaisItem)
            If Relais.Selected Then
                profil.RelaisName &= Relais.Serial & "-" & Relais.RelaisNumber & ","
            End If
        Next

        If profil.RelaisName > "" Then
            ' Removes the trailing comma left by the loop; with no relay selected the name stays
            ' empty.
            profil.RelaisName = profil.RelaisName.TrimEnd(","c)
        End If


    End Sub

#End Region

#Region "Sound"

    Private Sub btnOpenSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSound.Click

        ' Works only when an event profile is selected, since the chosen path is written to that
        ' object.
        If TypeOf m_SelectedSetting Is Alarm.EventProfil Then

            Dim Profil As Alarm.EventProfil = DirectCast(m_SelectedSetting, Alarm.EventProfil)
            Dim DlgSoundSelection As New OpenFileDialog()

            DlgSoundSelection.Filter = " *.WAV|*.WAV"
            DlgSoundSelection.InitialDirectory = System.Windows.Forms.Application.StartupPath()
            DlgSoundSelection.RestoreDirectory = True

            If DlgSoundSelection.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Profil.SoundFile = DlgSoundSelection.FileName
                ' The path is set on the object, not through a control, so the binding source is
                ' reset to show it.
                bsEventProfil.ResetBindings(False)

            End If

        End If

    End Sub

#End Region

#Region "Start Application"

    ''' <summary>
    ''' Same flow as the sound picker, offering .exe or .bat files and storing the path in
    ''' ApplicationName.
    ''' </summary>
    Private Sub btnOpenApplication_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenApplication.Click

        If TypeOf m_SelectedSetting Is Alarm.EventProfil Then

            Dim Profil As Alarm.EventProfil = DirectCast(m_SelectedSetting, Alarm.EventProfil)
            Dim DlgAppSelection As New OpenFileDialog()

            DlgAppSelection.Filter = "*.exe|*.exe|*.bat|*.bat"
            DlgAppSelection.InitialDirectory = System.Windows.Forms.Application.StartupPath()
            DlgAppSelection.RestoreDirectory = True

            If DlgAppSelection.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Profil.ApplicationName = DlgAppSelection.FileName
                bsEventProfil.ResetBindings(False)

            End If

        End If

    End Sub

#End Region


#Region "Control Events"

    Private Sub llTestAlarm_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTestAlarm.LinkClicked
        ' The test alarm itself is left to whoever handles OnTestAlarm.
        RaiseEvent OnTestAlarm(Me, New EventArgs())
    End Sub

    Private Sub llTestEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTestEmail.LinkClicked
        ' InputBox gives an empty text when cancelled, which skips the test.
        Dim s As String = InputBox(LNG("$250Bitte empfänger eingeben"))
        If Not String.IsNullOrEmpty(s) Then
            If AlarmMail.CheckEmailAddress(s) Then
                Dim mail As New AlarmMail(m_Settings.EmailSettings)
                mail.SendTestMail(s)
            Else
                MsgBox(LNG("$251ungültige Email Adresse"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles two check boxes; the mail group stays visible while either of them is set.
    ''' </summary>
    Private Sub uxEmailCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxEmailCheck.CheckedChanged, cbSendMailEnd.CheckedChanged
        uxEmailGroup.Visible = uxEmailCheck.Checked Or cbSendMailEnd.Checked
    End Sub

    Private Sub uxSoundCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxSoundCheck.CheckedChanged
        uxSoundGroup.Visible = uxSoundCheck.Checked
    End Sub

    Private Sub uxPrintCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxPrintCheck.CheckedChanged
        uxPrintGroup.Visible = uxPrintCheck.Checked
    End Sub

    Private Sub uxTestEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles uxTestEmail.LinkClicked

        ' Lines are split on CR and LF, as AlarmMail splits the receivers. Mail is sent only if
        ' every non-blank line passes, and the whole text is passed to SendTestMail.
        Dim addressen As String() = TextBox6.Text.Trim.Split(New [Char]() {CChar(vbCr), CChar(vbLf)})

        For i = 0 To addressen.Length - 1
            If addressen(i).Trim <> "" Then
                If Not AlarmMail.CheckEmailAddress(addressen(i).Trim) Then
                    MsgBox("""" & addressen(i).Trim & """ " & LNG("$062ist keine gültige Email Adresse"), MsgBoxStyle.Information, LNG("$063Email senden"))
                    Exit Sub
                End If
            End If
        Next

        Dim mail As New AlarmMail(m_Settings.EmailSettings)
        mail.SendTestMail(TextBox6.Text)

    End Sub

    ''' <summary>
    ''' Plays the path as typed in the box, which may not yet be saved in the profile.
    ''' </summary>
    Private Sub uxTestSound_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles uxTestSound.LinkClicked
        Dim sound As New SoundClass
        sound.PlaySoundFile(TextBox8.Text)

    End Sub

    ''' <summary>
    ''' Prints a sample entry on the printer named in the combo text; address and probe number are
    ''' set to -1 for this test entry.
    ''' </summary>
    Private Sub uxTestPrinter_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles uxTestPrinter.LinkClicked

        Dim Printer As New AlarmPrint
        Dim TestEntry As New Alarm.AlarmFileEntry

        TestEntry.Text = LNG("$064Test")
        TestEntry.StartTime = Now
        TestEntry.Priority = Alarm.eAlarmLevel.LOW
        TestEntry.DeviceDescription = LNG("$065Test")
        TestEntry.SerialNumber = LNG("$065Test")
        TestEntry.DeviceAddress = -1
        TestEntry.ProbeNumber = -1

        Printer.PrintAlarm(cbPrinters.Text, TestEntry)

    End Sub

    ''' <summary>
    ''' Starts the file named in the text box. Batch files run with a hidden window; any start
    ''' failure is shown in a message box.
    ''' </summary>
    Private Sub llTestApplication_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTestApplication.LinkClicked

        Dim proc As New Process
        Dim psi As New ProcessStartInfo(txtApplicationName.Text)

        Try
            ' Lower-casing first makes the check match BAT and Bat endings too.
            If txtApplicationName.Text.ToLowerInvariant().EndsWith("bat") Then
                psi.WindowStyle = ProcessWindowStyle.Hidden
            End If
            proc.StartInfo = psi
            proc.Start()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub llRelaisOn_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRelaisOn.LinkClicked
        ' A nonzero count counts as True here. The highlighted item is switched, not the checked
        ' ones; the last argument is 1 for on and 0 for off.
        If clbRelais.SelectedItems.Count Then
            Dim ri As RelaisItem = CType(clbRelais.SelectedItem, RelaisItem)
            Alarm.SwitchRelais(ri.Serial, ri.RelaisNumber, 1)
        End If
    End Sub

    Private Sub llRelaisOff_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRelaisOff.LinkClicked
        If clbRelais.SelectedItems.Count Then
            Dim ri As RelaisItem = CType(clbRelais.SelectedItem, RelaisItem)
            Alarm.SwitchRelais(ri.Serial, ri.RelaisNumber, 0)
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to uxAppCheck and shows the application group.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxAppCheck.CheckedChanged
        uxAppGroup.Visible = uxAppCheck.Checked
    End Sub

#End Region

End Class

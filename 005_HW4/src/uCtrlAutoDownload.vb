''' <summary>
''' A settings panel for a scheduled automatic download: it shows an AutoDownloadSetting, lets the
''' user edit interval, target folder, file naming, extension and PDF/mail options, and starts or
''' stops the schedule. Init copies the setting into the controls and locks the editable fields
''' while the schedule is enabled. The start/stop button runs SaveSettings, which validates, writes
''' the controls back into the same setting object, computes the next download day and calls Init
''' again to refresh. The combo boxes are bound in InitLanguage to name/value lists whose values
''' equal their positions, which lets Init restore by SelectedIndex what SaveSettings stored from
''' SelectedValue. Any change to the naming controls rebuilds a sample file name, and visible texts
''' come through LNG, which falls back to the text embedded in its key.
''' </summary>
Public Class uCtrlAutoDownload
    ''' <summary>
    ''' Setting last passed to Init; SaveSettings writes the control values into this field and then
    ''' hands it back to Init to redraw the panel.
    ''' </summary>
    Private m_setting As AutoDownloadSetting

    Private m_IntervalList As List(Of uCtrlAlarmConfig.NameValueClass)
    Private m_AutoFileNameList As List(Of uCtrlAlarmConfig.NameValueClass)
    Private m_TimeStampList As List(Of uCtrlAlarmConfig.NameValueClass)

    Private m_ReadOnlyMode As Boolean


    ''' <summary>
    ''' Enabling or disabling the whole control happens only when the value actually changes.
    ''' </summary>
    Public Property ReadOnlyMode As Boolean
        Get
            Return m_ReadOnlyMode
        End Get
        Set(ByVal value As Boolean)
            If value <> m_ReadOnlyMode Then
                m_ReadOnlyMode = value
                Me.Enabled = Not value
            End If
        End Set
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitLanguage()
    End Sub

    ''' <summary>
    ''' Fills every control from the setting, sets the status texts and locks the inputs while the
    ''' schedule is enabled; called from outside and again after each start or stop.
    ''' </summary>
    Friend Sub Init(ByVal setting As AutoDownloadSetting)
        m_setting = setting

        ' With Nothing the controls keep whatever they showed before and m_setting becomes
        ' Nothing.
        If Not setting Is Nothing Then
            ' Stored values are used as list positions, which only works because each bound list
            ' in InitLanguage has Value equal to its index.
            cbInterval.SelectedIndex = setting.Intervall
            txtPath.Text = setting.FilePath

            CheckBox1.Checked = m_setting.DeleteFileOnFlash

            txtName.Text = setting.UserFileName
            cbDeviceText.SelectedIndex = setting.AutoFileName
            cbIndexer.SelectedIndex = setting.TimeStamp

            cbCreatePDF.Checked = setting.CreatePDF
            cbSendPDF.Checked = setting.MailPDF
            tbMailReceivers.Text = setting.MailAddresses

            If setting.Enable Then
                lblADLStatus2.Text = LNG("$080Aktiviert")
                ' LastDownloadDate counts minutes from the fixed base date; zero means no download
                ' yet, so the label is left unchanged.
                If setting.LastDownloadDate > 0 Then
                    lblADLLast2.Text = Format(New Date(630822816000000000).AddMinutes(setting.LastDownloadDate), "")
                End If
                ' Unlike the last date, NextDownloadDate counts whole days from the same base
                ' date.
                lblADLNext2.Text = Format(New Date(630822816000000000).AddDays(setting.NextDownloadDate), "")
                btnAutoDownload.Text = LNG("$086Beenden")
            Else
                lblADLStatus2.Text = LNG("$087Nicht aktiviert")
                lblADLLast2.Text = ""
                lblADLNext2.Text = ""
                btnAutoDownload.Text = LNG("$088Starten")
            End If
            ' While the schedule runs, the fields that define it cannot be edited; stopping it
            ' through SaveSettings unlocks them via Init.
            cbInterval.Enabled = Not setting.Enable
            txtPath.Enabled = Not setting.Enable
            btnSelectPath.Enabled = Not setting.Enable
            CheckBox1.Enabled = Not setting.Enable
            txtName.Enabled = Not setting.Enable
            cbDeviceText.Enabled = Not setting.Enable
            cbIndexer.Enabled = Not setting.Enable

            cbExtension.Enabled = Not setting.Enable
            cbCreatePDF.Enabled = Not setting.Enable
            ' This follows the same rule as UpdatePDFSettings for the checkboxes above.
            ' Mail stays off unless PDF creation is checked, and all of it is locked while
            ' the schedule runs.
            cbSendPDF.Enabled = cbCreatePDF.Checked And Not setting.Enable
            tbMailReceivers.Enabled = cbSendPDF.Checked And Not setting.Enable

            cbExtension.SelectedIndex = setting.Extension

        End If
    End Sub

    ''' <summary>
    ''' Rebinds the naming combo to only the first three choices (values 0 to 2) and narrows the
    ''' time-stamp combo.
    ''' </summary>
    Friend Sub SetGplMode()

        m_AutoFileNameList = New List(Of uCtrlAlarmConfig.NameValueClass)
        m_AutoFileNameList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$030unused"), 0))
        m_AutoFileNameList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$031Beschr."), 1))
        m_AutoFileNameList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$032Serial"), 2))

        cbDeviceText.DisplayMember = "Name"
        cbDeviceText.ValueMember = "Value"
        cbDeviceText.DataSource = m_AutoFileNameList

        cbIndexer.Width = 146


    End Sub

    ''' <summary>
    ''' Rebinds the naming combo to all five choices, matching the list built in InitLanguage, and
    ''' restores the wider time-stamp combo.
    ''' </summary>
    Friend Sub SetHLMode()

        m_AutoFileNameList = New List(Of uCtrlAlarmConfig.NameValueClass)
        m_AutoFileNameList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$030unused"), 0))
        m_AutoFileNameList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$031Beschr."), 1))
        m_AutoFileNameList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$032Serial"), 2))
        m_AutoFileNameList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$033ProbeNr"), 3))
        m_AutoFileNameList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$034Original"), 4))

        cbDeviceText.DisplayMember = "Name"
        cbDeviceText.ValueMember = "Value"
        cbDeviceText.DataSource = m_AutoFileNameList
        cbIndexer.Width = 209

    End Sub

    ''' <summary>
    ''' Returns False after showing a message if the target folder does not exist or the user file
    ''' name holds a character that is not allowed in file names.
    ''' </summary>
    Private Function CheckSettings() As Boolean
        Dim invalidChars As Char() = System.IO.Path.GetInvalidFileNameChars

        If Not System.IO.Directory.Exists(txtPath.Text) Then
            MsgBox(Var.INI.ReadLanguageFile("[uctrlLogConfig]", "000101"), MsgBoxStyle.Exclamation, LNG("$001Auslesen"))
            Return False
        End If

        ' An empty name passes this check, since it contains no characters.
        For Each ch As Char In invalidChars
            If txtName.Text.Contains(ch) Then
                MsgBox(Var.INI.ReadLanguageFile("[uctrlLogConfig]", "000102") + vbNewLine + txtName.Text, MsgBoxStyle.Exclamation, LNG("$001Auslesen"))
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Acts as a toggle: when disabled, validates, copies all inputs into the setting, enables it
    ''' and computes the first download day; when enabled, asks for confirmation and disables it.
    ''' </summary>
    Private Sub SaveSettings()
        ' Days to add for the weekly case, indexed by DayOfWeek (Sunday = 0); every entry lands on
        ' the next Monday strictly after today.
        Dim DayNumberWeek() As Integer = {1, 7, 6, 5, 4, 3, 2}

        Try
            If Not m_setting.Enable Then
                If Not CheckSettings() Then
                    Exit Sub
                End If
                m_setting.Enable = True
                ' Each start begins with an empty file list.
                m_setting.Files = New List(Of AutoDownloadFiles)

                m_setting.Intervall = cbInterval.SelectedValue
                m_setting.FilePath = txtPath.Text
                m_setting.DeleteFileOnFlash = CheckBox1.Checked
                m_setting.UserFileName = txtName.Text
                m_setting.AutoFileName = cbDeviceText.SelectedValue
                m_setting.TimeStamp = cbIndexer.SelectedValue
                m_setting.Extension = cbExtension.SelectedIndex

                m_setting.CreatePDF = cbCreatePDF.Checked
                m_setting.MailPDF = cbSendPDF.Checked
                m_setting.MailAddresses = tbMailReceivers.Text

                If m_setting.Intervall = AutoDownloadSetting.DownloadInterval.Daily Then
                    ' Daily: whole days from the base date to now, plus one, so the first download
                    ' is tomorrow.
                    m_setting.NextDownloadDate = DateDiff(DateInterval.Day, New Date(630822816000000000), Now()) + 1
                ElseIf m_setting.Intervall = AutoDownloadSetting.DownloadInterval.Weekly Then
                    ' Weekly: on a Sunday (index 0) one day is added, giving Monday; on a Monday
                    ' (index 1) seven are added; on a Saturday (index 6) two are added.
                    m_setting.NextDownloadDate = DateDiff(DateInterval.Day, New Date(630822816000000000), Now()) + DayNumberWeek(Now.DayOfWeek)
                ElseIf m_setting.Intervall = AutoDownloadSetting.DownloadInterval.Monthly Then
                    ' Monthly: the first day of next month; in a 30-day month day 30 adds 1 and
                    ' day 1 adds 30.
                    m_setting.NextDownloadDate = DateDiff(DateInterval.Day, New Date(630822816000000000), Now()) + (Date.DaysInMonth(Now.Year, Now.Month) - Now.Day + 1)
                End If

                ' Redraws labels and locks the inputs now that Enable is True.
                Init(m_setting)
            Else
                ' Stopping needs a Yes; the stored fields are kept so a later start shows the same
                ' values.
                If MsgBox(LNG("$014Beenden?"), MsgBoxStyle.YesNo, LNG("$015Auslesen")) = MsgBoxResult.Yes Then
                    m_setting.Enable = False
                    Init(m_setting)
                End If
            End If

        Catch ex As Exception
            ' Any failure during start or stop is only logged, leaving the setting as far as it
            ' was changed.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a sample name from the user text, a placeholder for the chosen device part, the
    ''' current time in the chosen stamp format and the extension, and shows it in lblExampleName.
    ''' </summary>
    Private Sub UpdateExampleFileName()
        Dim sFileName As String
        Try
            ' sFileName starts as Nothing; VB concatenation treats it as an empty string, so later
            ' += still works when no user text is given.
            If Not String.IsNullOrEmpty(txtName.Text) Then
                sFileName = txtName.Text + "_"
            End If

            ' Fixed sample values stand in for the device-specific part; an unmatched value adds
            ' nothing.
            Select Case cbDeviceText.SelectedValue
                Case AutoDownloadSetting.AutoName.ProbeDescription
                    sFileName += "ProbeName_"
                Case AutoDownloadSetting.AutoName.ProbeSerial
                    sFileName += "12345678_"
                Case AutoDownloadSetting.AutoName.ProbeNumber
                    sFileName += "1_"
                Case AutoDownloadSetting.AutoName.OriginalName
                    sFileName += "67890123_"
            End Select

            Select Case cbIndexer.SelectedValue
                Case AutoDownloadSetting.TimeStampMode.Minute
                    sFileName += Format(Now(), "yyyyMMdd_HHmm")
                Case AutoDownloadSetting.TimeStampMode.Day
                    sFileName += Format(Now(), "yyyyMMdd")
                Case AutoDownloadSetting.TimeStampMode.Week
                    ' Week stamp is the four-digit year followed by a two-digit week number
                    ' counted with Monday as first day, e.g. week 5 gives "05".
                    sFileName = sFileName + Format(Now(), "yyyy") + Format(DatePart(DateInterval.WeekOfYear, Now(), FirstDayOfWeek.Monday), "00")
                Case AutoDownloadSetting.TimeStampMode.Month
                    sFileName += Format(Now(), "yyyyMM")
                Case Else
                    ' With no time stamp the name would end in "_", so the last character is
                    ' dropped, e.g. "Lab_12345678_" becomes "Lab_12345678".
                    If Not String.IsNullOrEmpty(sFileName) Then
                        sFileName = sFileName.Remove(sFileName.Length - 1)
                    End If

            End Select

            ' Extension index 0 gives ".xls"; any other index gives ".log".
            sFileName += CStr(IIf(cbExtension.SelectedIndex = 0, ".xls", ".log"))

            lblExampleName.Text = sFileName

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves a key of the form "$NNNtext" through the language file section of this control,
    ''' falling back to the text after the four-character prefix.
    ''' </summary>
    Friend Shared Function LNG(ByVal TextConst As String) As String
        Dim LNGVal As Integer
        Dim LngText As String

        Try
            ' For "$080Aktiviert" the three digits give 80, looked up as key "000080"; if that
            ' yields nothing, the result is "Aktiviert".
            LNGVal = CInt(Val(TextConst.Substring(1, 3)))
            If LNGVal > 0 Then
                LngText = Var.INI.ReadLanguageFile("[uctrlAutoDownload]", Format(LNGVal, "000000"))
            End If

            ' With key 000 no lookup happens and LngText stays Nothing, which VB treats as equal
            ' to "". The fallback then drops the "$" and the digits, as in "Beenden".
            If LngText = "" Then
                LngText = TextConst.Remove(0, 4)
            End If

            Return LngText
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ' Input shorter than four characters or a failed lookup ends here and shows "???".
            Return "???"
        End Try
    End Function

    ''' <summary>
    ''' Translates the group box and its direct child controls from their numeric Tag values, then
    ''' binds all four combo boxes to their name/value lists.
    ''' </summary>
    Private Sub InitLanguage()
        gbAutoDownload.Text = Var.INI.ReadLanguageFile("[uctrlAutoDownload]", Format(Val(gbAutoDownload.Tag), "000000"))

        Dim LngText As String

        For Each ctrl As Control In gbAutoDownload.Controls
            ' Controls whose Tag does not start with a positive number keep their designer text.
            If Val(ctrl.Tag) > 0 Then
                LngText = Var.INI.ReadLanguageFile("[uctrlAutoDownload]", Format(Val(ctrl.Tag), "000000"))
                ' An empty lookup result also leaves the designer text in place.
                If LngText > "" Then
                    ctrl.Text = LngText
                End If
            End If
        Next

        ' Every list below uses values 0, 1, 2 and so on in list order, the rule Init depends on.
        m_IntervalList = New List(Of uCtrlAlarmConfig.NameValueClass)
        m_IntervalList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$020Jeden Tag"), 0))
        m_IntervalList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$021Jeden Woche"), 1))
        m_IntervalList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$022Jeden Monat"), 2))

        cbInterval.DisplayMember = "Name"
        cbInterval.ValueMember = "Value"
        cbInterval.DataSource = m_IntervalList

        m_AutoFileNameList = New List(Of uCtrlAlarmConfig.NameValueClass)
        m_AutoFileNameList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$030unused"), 0))
        m_AutoFileNameList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$031Beschr."), 1))
        m_AutoFileNameList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$032Serial"), 2))
        m_AutoFileNameList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$033ProbeNr"), 3))
        m_AutoFileNameList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$034Original"), 4))

        cbDeviceText.DisplayMember = "Name"
        cbDeviceText.ValueMember = "Value"
        cbDeviceText.DataSource = m_AutoFileNameList

        m_TimeStampList = New List(Of uCtrlAlarmConfig.NameValueClass)
        m_TimeStampList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$040unused"), 0))
        m_TimeStampList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$041Min"), 1))
        m_TimeStampList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$042Day"), 2))
        m_TimeStampList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$043Week"), 3))
        m_TimeStampList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$044Month"), 4))

        cbIndexer.DisplayMember = "Name"
        cbIndexer.ValueMember = "Value"
        cbIndexer.DataSource = m_TimeStampList

        ' Extension names are literal and not translated; SaveSettings stores the index rather
        ' than the value.
        Dim lst As New List(Of uCtrlAlarmConfig.NameValueClass)
        lst.Add(New uCtrlAlarmConfig.NameValueClass(".xls", 0))
        lst.Add(New uCtrlAlarmConfig.NameValueClass(".log", 1))

        cbExtension.DisplayMember = "Name"
        cbExtension.ValueMember = "Value"
        cbExtension.DataSource = lst

    End Sub

    ''' <summary>
    ''' Mail only makes sense when a PDF is created; clearing cbSendPDF here fires its
    ''' CheckedChanged, which runs this method again and then disables the address box.
    ''' </summary>
    Private Sub UpdatePDFSettings()

        cbSendPDF.Enabled = cbCreatePDF.Checked
        tbMailReceivers.Enabled = cbSendPDF.Checked
        If Not cbCreatePDF.Checked Then
            cbSendPDF.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the address editor with the current list and, on OK, stores the addresses joined by
    ''' ";" and shows them one per line as the tooltip.
    ''' </summary>
    Private Sub EditMailReceivers()
        Using frm5MailEdit As New HW4.frm5MailEdit
            frm5MailEdit.SetAddresses(tbMailReceivers.Text)
            If frm5MailEdit.ShowDialog = DialogResult.OK Then
                tbMailReceivers.Text = String.Join(";", frm5MailEdit.GetAddresses.ToArray)
                ToolTip1.SetToolTip(tbMailReceivers, tbMailReceivers.Text.Replace(";", vbNewLine))
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The folder dialog starts in the current path only when that path exists.
    ''' </summary>
    Private Sub btnSelectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectPath.Click
        Dim dialog As New FolderBrowserDialog

        Try
            If Not String.IsNullOrEmpty(txtPath.Text) AndAlso System.IO.Directory.Exists(txtPath.Text) Then
                dialog.SelectedPath = txtPath.Text
            End If

            If dialog.ShowDialog = DialogResult.OK Then
                ' The chosen path is stored lower-cased.
                txtPath.Text = dialog.SelectedPath.ToLower
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' This and the three selection handlers below all refresh the sample file name.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Try
            UpdateExampleFileName()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub cbDeviceText_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDeviceText.SelectedIndexChanged
        Try
            UpdateExampleFileName()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub cbIndexer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbIndexer.SelectedIndexChanged
        Try
            UpdateExampleFileName()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub cbExtension_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExtension.SelectedIndexChanged
        Try
            UpdateExampleFileName()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The same button starts or stops the schedule; its caption is set by Init.
    ''' </summary>
    Private Sub btnAutoDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoDownload.Click
        SaveSettings()
    End Sub

    Private Sub cbCreatePDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCreatePDF.CheckedChanged
        UpdatePDFSettings()
    End Sub

    Private Sub cbSendPDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSendPDF.CheckedChanged
        UpdatePDFSettings()
    End Sub

    ''' <summary>
    ''' Focus is taken away at once, so addresses are not typed into the box directly.
    ''' </summary>
    Private Sub tbMailReceivers_Enter(sender As Object, e As System.EventArgs) Handles tbMailReceivers.Enter
        Me.ActiveControl = Nothing
    End Sub

    ''' <summary>
    ''' Clicking the box opens the address editor instead.
    ''' </summary>
    Private Sub tbMailReceivers_Click(sender As Object, e As System.EventArgs) Handles tbMailReceivers.Click
        EditMailReceivers()
    End Sub
End Class

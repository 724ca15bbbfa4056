' Collects report settings for a PDF report over loaded log files, then builds the report and
' remembers the choices. The caller hands in the report data, the chart's visible time range and
' the roller position before the form loads. On load, the form translates its controls and fills
' the value list and alarm limits from the data. It then restores the last-used settings from the
' INI store, where named templates are kept as one Base64 string. Create copies the controls into
' a ReportOptions, optionally crops the data to the chart range and passes both to PDFDataReport.
Imports System.IO
Imports System.Net.Mail

Public Class frmCreateReport
    ''' <summary>
    ''' Report data supplied through SetData; Load closes the form at once if this is still Nothing
    ''' when the form is shown.
    ''' </summary>
    Private _Data As DataReport
    ''' <summary>
    ''' Options being edited; created fresh on each load and filled by InitLimitSettings before the
    ''' saved settings are applied.
    ''' </summary>
    Private _Options As ReportOptions
    ''' <summary>
    ''' Chart time window from SetChartScale; used only when the user picks the chart scale instead
    ''' of the full scale.
    ''' </summary>
    Private _ChartFrom As DateTime
    Private _ChartTo As DateTime
    ''' <summary>
    ''' Stays at the DateTime default unless SetRollerPos is called, which Load uses to decide
    ''' whether the roller option is offered.
    ''' </summary>
    Private _RollerPos As DateTime

    ''' <summary>
    ''' Item type for the value checklist; Value and Text both start as the value name, so the list
    ''' shows the name it stores.
    ''' </summary>
    Public Class ValueTextHolder
        Public Property Value As String
        Public Property Text As String
        Sub New(val As String)
            Me.Value = val
            Me.Text = val
        End Sub
    End Class

    ''' <summary>
    ''' Named template; lists of these are serialized to compressed XML for the INI store.
    ''' </summary>
    Public Class OptionHolder
        Public Property Name As String
        Public Property Options As ReportOptions
    End Class

    Public Sub SetData(ByVal reportData As DataReport)
        _Data = reportData
    End Sub

    Public Sub SetChartScale(ByVal min As DateTime, ByVal max As DateTime)
        _ChartFrom = min
        _ChartTo = max
    End Sub

    Public Sub SetRollerPos(ByVal pos As DateTime)
        _RollerPos = pos
    End Sub

    Private Sub frmCreateReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Initialisiert alle Übersetzungen
        InitLanguage(Me)

        'Update the TextHolder Label
        For Each multiTb As Label In {lblMail1, lblMail2, lblMail3, lblMail4, lblMail5}
            ' Label names end in their slot number, e.g. lblMail3 gives 3, so the text becomes its
            ' translated caption plus " 3"; this runs after InitLanguage so the translation does
            ' not overwrite the number.
            Dim index As Integer = 0
            If Int32.TryParse(multiTb.Name.Replace("lblMail", ""), index) Then
                multiTb.Text = String.Format("{0} {1}", multiTb.Text, index)
            End If
        Next

        'Wenn keine Logfile geöffnet, dann Fenster schließen
        If _Data Is Nothing Then
            ' Exit Sub is needed because every later step dereferences _Data.
            Me.Close()
            Exit Sub
        End If

        'Combined Mode nur bei mehr als einer Logfile anbieten
        If _Data.Reports.Count <= 1 Then rbCombinedMode.Enabled = False

        'ShowRoller nur anbieten, wenn gesetzt
        If _RollerPos = Nothing Then cbShowRoller.Enabled = False

        'Settings aus Ini-File aufbereiten
        _Options = New ReportOptions
        ' Must run before LoadSettingsFromINI, which unchecks hidden values in the list this
        ' method fills, and after _Options exists, since it writes its LimitSettings.
        InitLimitSettings()

        'Settings aus INI-File laden
        LoadSettingsFromINI()

        'Restore Template
        RestoreTemplateFromIni()
    End Sub

    Private Sub btCreate_Click(sender As Object, e As EventArgs) Handles btCreate.Click
        'Mauszeiger auf Wartezeichen setzen
        Me.Cursor = Cursors.WaitCursor

        'Gewählte Optionen übertragen
        _Options.ReportType = IIf(rbSingleMode.Checked, EReportType.SingleReport, EReportType.CombinedReport)
        ' With the full scale chosen, XScaleMin and XScaleMax keep whatever they held before.
        _Options.ScaleData = rbUseChartScale.Checked
        If _Options.ScaleData Then
            _Options.XScaleMin = _ChartFrom
            _Options.XScaleMax = _ChartTo
        End If
        _Options.Title = tbDocTitle.Text
        _Options.ShowLabels = cbShowLabels.Checked
        _Options.ShowRoller = cbShowRoller.Checked
        _Options.RollerPos = _RollerPos
        _Options.UseCustomLogo = cbCustomLogo.Checked
        _Options.CustomLogoPath = tbLogoPath.Text
        _Options.SavePath = tbSavePath.Text
        _Options.ShowLegend = cbShowLegend.Checked
        _Options.AutoOpen = cbOpen.Checked
        _Options.SendMail = cbSendMail.Checked
        _Options.MailReceivers = ParseMailReceivers()
        ' The same timestamp goes into the user event log below, so a log entry can be matched to
        ' this report run.
        _Options.ID_TimeStamp = Now
        ' Combined mode here comes from the chart view settings in the INI, not from a control on
        ' this form.
        _Options.CombinedMode = IniFile.StrViewData.ChartData.CombinedMode

        'Versteckte Values setzen
        _Options.HideValues.Clear()
        ' Unchecked entries become hidden values; checked ones are shown in the report.
        For i As Integer = 0 To clbValueNames.Items.Count - 1
            If Not clbValueNames.GetItemChecked(i) Then
                Dim sName As String = DirectCast(clbValueNames.Items(i), ValueTextHolder).Value
                _Options.HideValues.Add(sName)
            End If
        Next

        'Skalierung anwenden
        If _Options.ScaleData Then
            For Each sRep As SingleReport In _Data.Reports
                For Each item As ValueData In sRep.SummaryValueData
                    ' Each value series of every log file is cut to the chart window before the
                    ' report is built.
                    item.CropData(_Options.XScaleMin, _Options.XScaleMax)
                Next
            Next

            'Daten aufbereiten
            _Data.CombinedReport = Nothing
            ' The combined report is cleared and rebuilt so it reflects the cropped series rather
            ' than the full range.
            _Data.CreateMultiReport()
        End If

        'Bericht erzeugen
        Dim repCreator As New PDFDataReport(_Data, _Options)
        repCreator.Create()

        ' Logs event 355 with the save path and an ID formatted as yyyyMMdd_HHmmss from the
        ' timestamp set above.
        Var.INI.WriteUserEvt(Now, 355, String.Format("{0} [ID: {1:yyyyMMdd_HHmmss}]", _Options.SavePath, _Options.ID_TimeStamp))

        'If auto open ist disabled, show a bubble message
        If _Options.AutoOpen = False Then
            ' Without auto-open the user would get no sign that the file was written, so a
            ' translated notice is shown.
            MsgBox(Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000021"))
        End If

        'Optionen in INI-File speichern
        SaveSettingsToINI()

        'Mauszeiger auf normal
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The save path box acts as a button: clicking it opens a dialog that offers only .pdf files.
    ''' </summary>
    Private Sub tbSavePath_Click(sender As Object, e As EventArgs) Handles tbSavePath.Click
        Dim sfd As New SaveFileDialog
        sfd.CheckPathExists = True
        sfd.Filter = "PDF Report (*.pdf)|*.pdf"
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            tbSavePath.Text = sfd.FileName
        End If
    End Sub

    Private Sub tbSavePath_Enter(sender As Object, e As EventArgs) Handles tbSavePath.Enter
        ' Dropping focus on entry keeps the box from taking typed input, so the path changes only
        ' through the dialog.
        Me.ActiveControl = Nothing
    End Sub

    Private Sub tbLogoPath_Click(sender As Object, e As EventArgs) Handles tbLogoPath.Click
        Dim ofd As New OpenFileDialog
        ' Same pattern as the save path: the logo path is picked through a dialog limited to
        ' common image types.
        ofd.Filter = "Logo (*.jpg, *.jpeg, *.png, *.bmp) | *.jpg; *.jpeg; *.png; *.bmp"
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            tbLogoPath.Text = ofd.FileName
        End If
    End Sub

    Private Sub tbLogoPath_Enter(sender As Object, e As EventArgs) Handles tbLogoPath.Enter
        Me.ActiveControl = Nothing
    End Sub

    Private Sub clbValueNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles clbValueNames.SelectedIndexChanged
        ' A value without limits gets an empty LimitSetting first, so the editors always bind to
        ' an entry stored in _Options.LimitSettings and edits land there.
        Dim sName As String = DirectCast(clbValueNames.SelectedItem, ValueTextHolder).Value
        If Not _Options.LimitSettings.ContainsKey(sName) Then
            _Options.LimitSettings.Add(sName, New LimitSetting)
        End If
        SetLimitSetting(_Options.LimitSettings(sName))
    End Sub

    Private Sub rbSingleMode_CheckedChanged(sender As Object, e As EventArgs) Handles rbSingleMode.CheckedChanged
        Dim bSingle As Boolean = rbSingleMode.Checked

        ' Labels are offered only in single mode and the legend only in combined mode; ANDing with
        ' the current state clears a box when it is disabled, and re-enabling does not restore the
        ' tick.
        cbShowLabels.Checked = cbShowLabels.Checked And bSingle
        cbShowLabels.Enabled = bSingle
        cbShowLegend.Checked = cbShowLegend.Checked And (Not bSingle)
        cbShowLegend.Enabled = Not bSingle
    End Sub

    Private Sub cbCustomLogo_CheckedChanged(sender As Object, e As EventArgs) Handles cbCustomLogo.CheckedChanged
        tbLogoPath.Enabled = cbCustomLogo.Checked
    End Sub

    Private Sub cbSendMail_CheckedChanged(sender As Object, e As EventArgs) Handles cbSendMail.CheckedChanged
        ' The five receiver boxes can be edited only while sending mail is selected.
        For Each sItem As TextBox In {tbMail1, tbMail2, tbMail3, tbMail4, tbMail5}
            sItem.Enabled = cbSendMail.Checked
        Next
    End Sub

    Private Sub btSaveSettings_Click(sender As Object, e As EventArgs) Handles btSaveSettings.Click
        SaveNewTemplate()
    End Sub

    Private Sub btLoadSettings_Click(sender As Object, e As EventArgs) Handles btLoadSettings.Click
        ShowTemplatesContextMenu()
    End Sub

    ''' <summary>
    ''' Only decides whether the load-template button is usable; no template is applied
    ''' automatically on load.
    ''' </summary>
    Private Sub RestoreTemplateFromIni()
        Try
            Dim loadTemplates As List(Of OptionHolder) = LoadTemplatesFromIni()
            btLoadSettings.Enabled = loadTemplates.Count > 0
        Catch ex As Exception
            Var.Event_Logg(ex)
            ' A failed read resets the template setting so the broken value is not reused.
            IniFile.StrHW4Set.FastConfTemplate = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Pre-fills limits from alarm values in the log files and fills the value checklist from the
    ''' combined report.
    ''' </summary>
    Private Sub InitLimitSettings()
        'Anhand der ersten Logfile versuchen Limits zu finden
        Dim bFound As Boolean = False
        ' The scan covers every log file; bFound is set only on a conflict, which ends both loops.
        For Each rep As SingleReport In _Data.Reports
            If bFound Then Exit For
            For Each item As ValueData In rep.SummaryValueData
                If bFound Then Exit For
                'Diesen Wert nur berücksichtigen, wenn beide Grenzen vorhanden sind
                If Not Single.IsNaN(item.AlarmLow) And Not Single.IsNaN(item.AlarmHigh) Then
                    ' Names are trimmed before use as keys, so "Temp" and "Temp " share one entry.
                    If Not _Options.LimitSettings.ContainsKey(item.ValueName.Trim) Then
                        Dim lSet As New LimitSetting
                        lSet.LowActive = True
                        lSet.HighActive = True
                        lSet.LowValue = item.AlarmLow
                        lSet.HighValue = item.AlarmHigh
                        _Options.LimitSettings.Add(item.ValueName.Trim, lSet)
                    Else
                        'Alle LogFiles müssen die selben Grenzwerte haben
                        Dim lSet As LimitSetting = _Options.LimitSettings(item.ValueName.Trim)
                        ' Example: file A has Temp 10/50 and file B has Temp 10/60, so the limits
                        ' disagree and every pre-filled limit is dropped rather than only Temp's.
                        If lSet.LowValue <> item.AlarmLow OrElse
                                lSet.HighValue <> item.AlarmHigh Then
                            _Options.LimitSettings.Clear()
                            bFound = True
                            Exit For
                        End If
                    End If
                End If
            Next
        Next

        'Combined ValueNames ermitteln
        Dim values As New List(Of String)
        ' The checklist shows the names of the combined report, so CombinedReport must already be
        ' built when the form loads.
        For Each item As MultiReport In _Data.CombinedReport.Reports
            values.Add(item.ValueName)
        Next

        'Liste erzeugen
        clbValueNames.Items.Clear()
        Dim listItems As New List(Of ValueTextHolder)
        For Each item As String In values
            listItems.Add(New ValueTextHolder(item))
        Next

        clbValueNames.DataSource = listItems
        clbValueNames.DisplayMember = "Text"
        clbValueNames.ValueMember = "Value"

        ' Indexes match listItems because both lists are built in the same order; every value
        ' starts visible.
        For i As Integer = 0 To values.Count - 1
            clbValueNames.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub SetLimitSetting(ByVal limits As LimitSetting)
        ' Nothing hides the limit editors, so no empty fields appear for an unbound value.
        Dim bShow As Boolean = (limits IsNot Nothing)

        tbLowLimit.Visible = bShow
        tbHighLimit.Visible = bShow
        cbLowLimitActive.Visible = bShow
        cbHighLimitActive.Visible = bShow
        lblLowLimitTitle.Visible = bShow
        lblHighLimitTitle.Visible = bShow
        ' Binding the entry itself means edits in the bound controls change the LimitSetting
        ' stored in _Options.
        LimitSettingBindingSource.DataSource = limits
    End Sub

    ''' <summary>
    ''' Hilfsfunktion zur Überarbeitung der Übersetzbaren Kontrols
    ''' </summary>
    ''' <param name="Contr">Der zu übersetzende Kontrol</param>
    ''' <remarks>Alle Unter-Kontrols werden durchlaufen</remarks>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            ' A numeric Tag is the key into the form's language section, padded to six digits,
            ' e.g. Tag 21 reads key 000021; controls without a numeric Tag keep their designer
            ' text.
            If Val(Contr.Tag) > 0 Then
                Dim Text As String = Var.INI.ReadLanguageFile("[form.frmCreateReport]", Format(Val(Contr.Tag), "000000"))
                ' An empty translation leaves the existing text in place.
                If Text > "" Then Contr.Text = Text
            End If
            If Contr.Controls.Count > 0 Then
                ' Recurses into all child controls so controls inside containers are translated
                ' too.
                For Each KT As Control In Contr.Controls
                    InitLanguage(KT)
                Next
            End If
        Catch ex As Exception
            ' An error is logged and stops translation only for the control where it occurred and
            ' the rest of its subtree.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>Lädt die aktuellen Einstellungen aus der Ini-Datei und zeigt sie an.</summary>
    Private Sub LoadSettingsFromINI()
        'Report Einstellungen laden
        If IniFile.StrHW4Set.ReportLastMode = 0 Then
            rbSingleMode.Checked = True
        ElseIf IniFile.StrHW4Set.ReportLastMode = 1 And rbCombinedMode.Enabled Then
            rbCombinedMode.Checked = True
        End If

        If IniFile.StrHW4Set.ReportLastScaleMode = 0 Then
            rbUseFullScale.Checked = True
        ElseIf IniFile.StrHW4Set.ReportLastScaleMode = 1 Then
            rbUseChartScale.Checked = True
        End If

        ' An empty stored title falls back to "Report".
        If Not String.IsNullOrEmpty(IniFile.StrHW4Set.ReportLastTitle) Then _
            tbDocTitle.Text = IniFile.StrHW4Set.ReportLastTitle Else tbDocTitle.Text = "Report"

        ' ANDing with Enabled keeps a disabled option unticked even if it was saved as on.
        cbShowLabels.Checked = IniFile.StrHW4Set.ReportShowLabels And cbShowLabels.Enabled
        cbShowRoller.Checked = IniFile.StrHW4Set.ReportShowRoller And cbShowRoller.Enabled

        cbCustomLogo.Checked = IniFile.StrHW4Set.ReportUseCustomLogo
        tbLogoPath.Text = IniFile.StrHW4Set.ReportCustomLogoPath

        ' Without a stored path the default is Report.pdf in the default protocol folder.
        If Not String.IsNullOrEmpty(IniFile.StrHW4Set.ReportLastSavePath) Then _
            tbSavePath.Text = IniFile.StrHW4Set.ReportLastSavePath Else tbSavePath.Text = Path.Combine(IniFile.StrHW4Set.sDefaultPathProtokollFile, "Report.pdf")

        If IniFile.StrHW4Set.ReportLastOpenAfter Then
            cbOpen.Checked = True
        Else
            cbOpen.Checked = False
        End If

        If IniFile.StrHW4Set.ReportLastSendMail Then
            cbSendMail.Checked = True
        Else
            cbSendMail.Checked = False
        End If

        If Not String.IsNullOrEmpty(IniFile.StrHW4Set.ReportLastMailReceivers) Then
            ' Receivers are stored as one string separated by ";"; empty parts are dropped before
            ' filling the boxes.
            SetMailReceviers(New List(Of String)(IniFile.StrHW4Set.ReportLastMailReceivers.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)))
        End If

        'Versteckte Values auf Liste anwenden
        If Not String.IsNullOrEmpty(IniFile.StrHW4Set.ReportHideValues) Then
            Dim hideValues As New List(Of String)(IniFile.StrHW4Set.ReportHideValues.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries))
            For i As Integer = 0 To clbValueNames.Items.Count - 1
                Dim sName As String = DirectCast(clbValueNames.Items(i), ValueTextHolder).Value
                ' Stored hidden names that are not in the current list are ignored; other values
                ' stay checked.
                If hideValues.Contains(sName) Then clbValueNames.SetItemChecked(i, False)
            Next
        End If
    End Sub
    ''' <summary>Zeigt die aktuelle Vorlage an</summary>
    Private Sub LoadSettingsFromObject(ByVal opt As ReportOptions)
        'Report Einstellungen laden
        If opt.ReportType = EReportType.SingleReport Or (Not rbCombinedMode.Enabled) Then
            rbSingleMode.Checked = True
        Else : rbCombinedMode.Checked = True
        End If

        ' Setting the radio buttons first lets rbSingleMode_CheckedChanged update the Enabled
        ' states that the legend and label lines below read.
        If opt.ScaleData = False Or (Not rbUseChartScale.Enabled) Then
            rbUseFullScale.Checked = True
        Else : rbUseChartScale.Checked = True
        End If
        cbShowLegend.Checked = opt.ShowLegend And cbShowLegend.Enabled

        If Not String.IsNullOrEmpty(opt.Title) Then _
            tbDocTitle.Text = opt.Title Else tbDocTitle.Text = "Report"

        cbShowLabels.Checked = opt.ShowLabels And cbShowLabels.Enabled
        cbShowRoller.Checked = opt.ShowRoller And cbShowRoller.Enabled
        cbCustomLogo.Checked = opt.UseCustomLogo
        tbLogoPath.Text = opt.CustomLogoPath

        If Not String.IsNullOrEmpty(opt.SavePath) Then
            tbSavePath.Text = opt.SavePath
        Else
            tbSavePath.Text = Path.Combine(IniFile.StrHW4Set.sDefaultPathProtokollFile, "Report.pdf")
        End If

        If opt.AutoOpen Then
            cbOpen.Checked = True
        Else : cbOpen.Checked = False
        End If

        If opt.SendMail Then
            cbSendMail.Checked = True
        Else : cbSendMail.Checked = False
        End If

        ' Clears all five receiver boxes before filling them from the template.
        SetMailReceviers(opt.MailReceivers)

        'Limit Settings aufzubereiten
        _Options.LimitSettings.Clear()

        ' Only limits for values present in the current combined report are taken over; copies are
        ' made so later edits do not touch the template object.
        If Not opt.LimitSettings Is Nothing AndAlso opt.LimitSettings.Count > 0 Then
            For Each pair As KeyValuePair(Of String, LimitSetting) In opt.LimitSettings
                For Each rep As MultiReport In _Data.CombinedReport.Reports
                    If rep.ValueName = pair.Key Then
                        Dim lSet As New LimitSetting
                        lSet.LowActive = pair.Value.LowActive
                        lSet.LowValue = pair.Value.LowValue
                        lSet.HighActive = pair.Value.HighActive
                        lSet.HighValue = pair.Value.HighValue
                        _Options.LimitSettings.Add(pair.Key, lSet)
                    End If
                Next
            Next
        End If

        ' The old limit entries were discarded by Clear, so the editors are rebound to the entry
        ' for the current selection.
        If clbValueNames.SelectedItem IsNot Nothing Then
            clbValueNames_SelectedIndexChanged(clbValueNames, EventArgs.Empty)
        End If

        'Versteckte Values auf Liste anwenden
        For i As Integer = 0 To clbValueNames.Items.Count - 1
            Dim sName As String = DirectCast(clbValueNames.Items(i), ValueTextHolder).Value
            ' Every item's check is set explicitly, so values shown before are shown again if the
            ' template does not hide them.
            clbValueNames.SetItemChecked(i, Not opt.HideValues.Contains(sName))
        Next
    End Sub
    ''' <summary>Speichert alle aktuellen Einstellungen in die Ini-Datei.</summary>
    Private Sub SaveSettingsToINI()
        'Report Einstellungen speichern
        If rbSingleMode.Checked Then
            IniFile.StrHW4Set.ReportLastMode = 0
        Else : IniFile.StrHW4Set.ReportLastMode = 1
        End If

        If rbUseFullScale.Checked Then
            IniFile.StrHW4Set.ReportLastScaleMode = 0
        Else : IniFile.StrHW4Set.ReportLastScaleMode = 1
        End If

        IniFile.StrHW4Set.ReportLastTitle = tbDocTitle.Text
        IniFile.StrHW4Set.ReportShowLabels = cbShowLabels.Checked
        IniFile.StrHW4Set.ReportShowRoller = cbShowRoller.Checked
        IniFile.StrHW4Set.ReportUseCustomLogo = cbCustomLogo.Checked
        IniFile.StrHW4Set.ReportCustomLogoPath = tbLogoPath.Text
        IniFile.StrHW4Set.ReportLastSavePath = tbSavePath.Text
        IniFile.StrHW4Set.ReportLastOpenAfter = cbOpen.Checked
        IniFile.StrHW4Set.ReportLastSendMail = cbSendMail.Checked
        ' Going through ParseMailReceivers means invalid addresses are not stored and their boxes
        ' are cleared.
        IniFile.StrHW4Set.ReportLastMailReceivers = String.Join(";", ParseMailReceivers().ToArray)

        'Versteckte Values
        Dim hideValues As New List(Of String)
        For i As Integer = 0 To clbValueNames.Items.Count - 1
            If Not clbValueNames.GetItemChecked(i) Then
                Dim sName As String = DirectCast(clbValueNames.Items(i), ValueTextHolder).Value
                hideValues.Add(sName)
            End If
        Next
        ' Stored as one ";"-joined string, the format LoadSettingsFromINI splits again.
        IniFile.StrHW4Set.ReportHideValues = String.Join(";", hideValues.ToArray)
    End Sub
    Private Function SaveSettingsToObject() As ReportOptions
        Dim opt As New ReportOptions

        'Report Einstellungen speichern
        If rbSingleMode.Checked Then
            opt.ReportType = EReportType.SingleReport
        Else : opt.ReportType = EReportType.CombinedReport
        End If

        opt.ScaleData = rbUseChartScale.Checked
        ' The chart window is stored even when the full scale is selected.
        opt.XScaleMin = _ChartFrom
        opt.XScaleMax = _ChartTo
        opt.ShowLegend = cbShowLegend.Checked
        opt.Title = tbDocTitle.Text
        opt.ShowLabels = cbShowLabels.Checked
        opt.ShowRoller = cbShowRoller.Checked
        opt.UseCustomLogo = cbCustomLogo.Checked
        opt.CustomLogoPath = tbLogoPath.Text
        opt.SavePath = tbSavePath.Text
        opt.AutoOpen = cbOpen.Checked
        opt.SendMail = cbSendMail.Checked
        opt.MailReceivers = ParseMailReceivers()

        'Limit Settings aufbereiten
        For Each pair As KeyValuePair(Of String, LimitSetting) In _Options.LimitSettings
            ' The entries are the same LimitSetting instances held in _Options.
            opt.LimitSettings.Add(pair.Key, pair.Value)
        Next

        'Versteckte Values
        opt.HideValues.Clear()
        For i As Integer = 0 To clbValueNames.Items.Count - 1
            If Not clbValueNames.GetItemChecked(i) Then
                Dim sName As String = DirectCast(clbValueNames.Items(i), ValueTextHolder).Value
                opt.HideValues.Add(sName)
            End If
        Next

        Return opt
    End Function
    ''' <summary>
    ''' Each non-empty box is parsed as a MailAddress; the bare address is kept, so a display name
    ''' is dropped, and a box that fails to parse is cleared and skipped.
    ''' </summary>
    Private Function ParseMailReceivers() As List(Of String)
        Dim recs As New List(Of String)

        For Each tb As TextBox In {tbMail1, tbMail2, tbMail3, tbMail4, tbMail5}
            Try
                If Not String.IsNullOrEmpty(tb.Text) Then
                    Dim addr As New MailAddress(tb.Text)
                    recs.Add(addr.Address)
                End If
            Catch ex As Exception
                tb.Text = ""
            End Try
        Next

        Return recs
    End Function
    Private Sub SetMailReceviers(ByVal recs As List(Of String))
        Dim mails() As TextBox = {tbMail1, tbMail2, tbMail3, tbMail4, tbMail5}

        For Each mail In mails
            mail.Text = ""
        Next

        ' At most five receivers are shown; e.g. seven stored entries fill the boxes with the
        ' first five.
        For i As Integer = 0 To Math.Min(recs.Count, mails.Length) - 1
            mails(i).Text = recs(i)
        Next
    End Sub

    'Schnelleinstellungen verwalten
    Private Sub SaveNewTemplate()
        ' InputBox returns an empty string on cancel, which the check below treats as no template.
        Dim sTemplateName = InputBox(Var.INI.ReadLanguageFile("[form.frmCreateReport]", Format(212, "000000")), Var.INI.ReadLanguageFile("[form.frmCreateReport]", Format(30, "000000")))

        ' "-" is rejected because a menu item with that text is drawn as a separator in the
        ' template menu.
        If (Not String.IsNullOrEmpty(sTemplateName)) AndAlso
           (Not sTemplateName.Equals("-")) Then

            Dim aktTemplates As List(Of OptionHolder) = LoadTemplatesFromIni()

            Dim nOptHolder As New OptionHolder
            nOptHolder.Name = sTemplateName
            nOptHolder.Options = SaveSettingsToObject()
            ' Names are not checked for duplicates; with two equal names, load and delete always
            ' act on the first.
            aktTemplates.Add(nOptHolder)

            SaveTemplatesToIni(aktTemplates)
            btLoadSettings.Enabled = True
        End If
    End Sub

    Private Sub ShowTemplatesContextMenu()
        Dim aktTemplates As List(Of OptionHolder) = LoadTemplatesFromIni()

        Dim templatesMenu As New ContextMenu

        For Each tmp As OptionHolder In aktTemplates
            ' Top-level items load a template; each handler finds its template by the menu text.
            AddHandler templatesMenu.MenuItems.Add(tmp.Name).Click, AddressOf SelTemplateClick
        Next

        templatesMenu.MenuItems.Add("-")
        ' The submenu lists the same names again for deletion, after a separator.
        Dim TemplateSubMenu As New MenuItem(Var.INI.ReadLanguageFile("[form.frmCreateReport]", Format(213, "000000")))
        templatesMenu.MenuItems.Add(TemplateSubMenu)

        For Each tmp As OptionHolder In aktTemplates
            AddHandler TemplateSubMenu.MenuItems.Add(tmp.Name).Click, AddressOf DelTemplateClick
        Next
        ' The menu opens at the mouse pointer, converted to coordinates relative to the button.
        templatesMenu.Show(btLoadSettings, btLoadSettings.PointToClient(System.Windows.Forms.Cursor.Position))
    End Sub

    Private Function LoadTemplatesFromIni() As List(Of OptionHolder)
        Try
            ' Templates are stored as Base64 of compressed XML; the second argument is the
            ' fallback result.
            Dim TemplatesCollect = Tools.DeSerializeFromCompressedXML(Of List(Of OptionHolder))(Tools.DecoceBase64StringAsByteArray(IniFile.StrHW4Set.CreateReportTemplate), New List(Of OptionHolder))
            For Each itm In TemplatesCollect
                ' Each template's options are restored after deserializing, the counterpart of
                ' PrepareSerlialzation in SaveTemplatesToIni.
                itm.Options.RestoreSerialization()
            Next
            Return TemplatesCollect
        Catch ex As Exception
            ' Any read or decode error yields an empty list, so callers never get Nothing.
            Return New List(Of OptionHolder)
        End Try
    End Function

    Private Sub SaveTemplatesToIni(ByVal saveTemplates As List(Of OptionHolder))
        Try
            For Each itm In saveTemplates
                ' Options must be prepared before serialization, and the whole list is rewritten
                ' each time.
                itm.Options.PrepareSerlialzation()
            Next

            Dim base64Str As String = Tools.EncodeBase64String(Tools.SerializeToCompressedXML(Of List(Of OptionHolder))(saveTemplates))
            ' On any error the stored template string keeps its previous value.
            IniFile.StrHW4Set.CreateReportTemplate = base64Str
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

    Private Sub SelTemplateClick(sender As Object, e As EventArgs)
        Dim mi As MenuItem = TryCast(sender, MenuItem)
        If Not mi Is Nothing Then
            Dim selName As String = mi.Text
            ' Templates are reread from the INI on each click rather than kept from when the menu
            ' was built.
            Dim aktTemplates As List(Of OptionHolder) = LoadTemplatesFromIni()

            Dim index As Integer = -1

            For i As Integer = 0 To aktTemplates.Count - 1
                ' Matching is exact and case-sensitive; the first equal name wins.
                If String.Equals(aktTemplates(i).Name, selName) Then
                    index = i : Exit For
                End If
            Next

            If index >= 0 Then LoadSettingsFromObject(aktTemplates(index).Options)
        End If
    End Sub
    Private Sub DelTemplateClick(sender As Object, e As EventArgs)
        Dim mi As MenuItem = TryCast(sender, MenuItem)
        If Not mi Is Nothing Then
            Dim selName As String = mi.Text
            Dim aktTemplates As List(Of OptionHolder) = LoadTemplatesFromIni()

            Dim index As Integer = -1

            For i As Integer = 0 To aktTemplates.Count - 1
                If String.Equals(aktTemplates(i).Name, selName) Then
                    index = i : Exit For
                End If
            Next

            If index >= 0 Then
                ' The reduced list replaces the stored one, and the load button is disabled once
                ' none remain.
                aktTemplates.RemoveAt(index)
                SaveTemplatesToIni(aktTemplates)
                btLoadSettings.Enabled = (aktTemplates.Count > 0)
            End If
        End If
    End Sub
End Class

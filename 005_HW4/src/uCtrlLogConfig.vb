' Lets the user edit, start and stop per-probe online logging settings for either a whole network
' group of devices or a single device. InitLoggConfig builds one ProbeRecordInfo row per visible
' probe, binds the rows to the grid and loads the first row's stored ProbeRecordSetting into the
' editor controls through UpdateView. Apply copies the editor values back into both the stored
' setting and the row. Start validates the selected inactive rows and then marks them Activated in
' both places, while Stop clears them. Intervals are kept as seconds added to a fixed base date so
' a DateTimePicker can edit them as a time of day. InitLoggConfig must run before any button or
' grid event, because every other method reads m_deviceSettings and m_ProbeInfoList.
Imports HW4.Command
Imports System.IO

Public Class uCtrlLogConfig

    ''' <summary>
    ''' Rows bound to DataGridView1. A row's index in this list is used as its grid row index, and
    ''' each row points back into m_deviceSettings through DeviceIndex and ProbeNumber.
    ''' </summary>
    Private m_ProbeInfoList As List(Of ProbeRecordInfo)

    ''' <summary>
    ''' Holds the array passed to InitLoggConfig. Its RecordSettings entries are edited in place, so
    ''' the caller's array sees every Apply, Start and Stop.
    ''' </summary>
    Private m_deviceSettings() As DeviceSettings

    Private m_SaveModeList As List(Of uCtrlAlarmConfig.NameValueClass)

    Private m_DeviceTextList As List(Of uCtrlAlarmConfig.NameValueClass)

    Private m_IndexerList As List(Of uCtrlAlarmConfig.NameValueClass)

    ''' <summary>
    ''' Index of the row whose settings are currently in the editor. -1 means none, which makes the
    ''' next UpdateView reload.
    ''' </summary>
    Private m_currentViewIndex As Integer


    ''' <summary>
    ''' Setting true disables the whole control. The setter acts only when the value actually
    ''' changes.
    ''' </summary>
    Public Property ReadOnlyMode() As Boolean
        Get
            Return m_ReadOnlyMode
        End Get
        Set(value As Boolean)
            If value <> m_ReadOnlyMode Then
                m_ReadOnlyMode = value
                Me.Enabled = Not value
            End If
        End Set
    End Property
    Private m_ReadOnlyMode As Boolean

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        ' Starts with an empty list so count checks in event handlers work before InitLoggConfig
        ' has run.
        m_ProbeInfoList = New List(Of ProbeRecordInfo)

    End Sub

    ''' <summary>
    ''' Group overload. It walks the group's devices in the order UCtrlNet.GetTreeSortedDevices
    ''' returns them and adds a row for each visible probe that has measurement data.
    ''' </summary>
    Friend Sub InitLoggConfig(ByVal netSettings As IniFile.StrNetzGroupHW4, ByVal devices() As DeviceSettings, ByVal measurement() As Var.StrUnitDB)

        Try

            ApplyLanguageSettings()

            m_deviceSettings = devices

            m_ProbeInfoList = New List(Of ProbeRecordInfo)

            Dim devInds As New List(Of Integer)

            UCtrlNet.GetTreeSortedDevices(netSettings.iNetzGroup, devInds)

            For Each devInd As Integer In devInds

                ' RecordSettings is padded before the probe-array check. With an empty settings
                ' list and two measured probes, i = 0, 1 and 2 each add an entry before i = 2
                ' exits, so three entries exist afterwards.
                For i As Integer = 0 To devices(devInd).DeviceMaxProbeCount - 1

                    If (i >= devices(devInd).RecordSettings.Count) Then devices(devInd).RecordSettings.Add(New ProbeRecordSetting)

                    ' Exit For ends only this device's probe loop. The next device is still
                    ' processed.
                    If (measurement(devInd).MyData.Probe Is Nothing OrElse i >= measurement(devInd).MyData.Probe.Length) Then Exit For

                    If devices(devInd).ProbeVisible(i) Then

                        AddProbe(devices(devInd).RecordSettings(i), measurement(devInd).MyData.Probe(i), devInd, i)

                        ' AddProbe has just appended this probe, so the last row is the one that
                        ' receives the instrument name.
                        m_ProbeInfoList(m_ProbeInfoList.Count - 1).DeviceDescription = measurement(devInd).MyData.InstrumentName


                    End If

                Next

            Next

            DataGridView1.DataSource = m_ProbeInfoList

            ' Selecting every row matches the Selected = True that AddProbe gives each row.
            DataGridView1.SelectAll()

            ' -1 ensures UpdateView(0) is not skipped by its same-index check after a re-init.
            m_currentViewIndex = -1
            ShowSelectedCount()
            UpdateView(0)
            UpdateExampleFileName()

            ' The Apply, Start and Stop buttons are enabled only when at least one probe row
            ' exists.
            If m_ProbeInfoList.Count = 0 Then
                btnApply.Enabled = False
                btnStart.Enabled = False
                btnStop.Enabled = False
            Else
                btnApply.Enabled = True
                btnStart.Enabled = True
                btnStop.Enabled = True
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Single-device overload. It builds rows only from the probes of devices(deviceIndex).
    ''' </summary>
    Friend Sub InitLoggConfig(ByVal deviceIndex As Integer, ByVal devices() As DeviceSettings, ByVal measurement() As Var.StrUnitDB)

        Try

            ApplyLanguageSettings()

            m_deviceSettings = devices

            m_ProbeInfoList = New List(Of ProbeRecordInfo)

            Dim dev As Integer = deviceIndex

            With (devices(dev))

                For i As Integer = 0 To .DeviceMaxProbeCount - 1

                    If (i >= .RecordSettings.Count) Then .RecordSettings.Add(New ProbeRecordSetting)

                    ' Like the group overload, this one stops on a missing probe array, but it
                    ' leaves the buttons as they are.
                    If (measurement(dev).MyData.Probe Is Nothing OrElse i >= measurement(dev).MyData.Probe.Length) Then Exit For

                    If .ProbeVisible(i) Then

                        AddProbe(.RecordSettings(i), measurement(dev).MyData.Probe(i), dev, i)

                        m_ProbeInfoList(m_ProbeInfoList.Count - 1).DeviceDescription = measurement(dev).MyData.InstrumentName

                    End If

                Next

            End With

            DataGridView1.DataSource = m_ProbeInfoList

            DataGridView1.SelectAll()

            m_currentViewIndex = -1

            ShowSelectedCount()

            UpdateView(0)

            UpdateExampleFileName()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Builds one grid row. While the stored setting is not Ready, the row shows placeholders (base
    ''' date, SaveMode -1, empty path and name), and the stored setting is left unchanged.
    ''' </summary>
    Private Sub AddProbe(ByVal logSetting As ProbeRecordSetting, ByVal measureData As Command.tsProbeMeasurementValues, ByVal deviceNumber As Integer, ByVal probeNumber As Integer)

        Dim probeInfo As New ProbeRecordInfo(deviceNumber, probeNumber)

        probeInfo.Selected = True

        probeInfo.Description = measureData.Description
        probeInfo.Serial = measureData.SerialNumber
        probeInfo.Activated = logSetting.Activated

        If logSetting.Ready Then
            ' Seconds become a time of day on the base date. For example, 90 is shown as 00:01:30.
            probeInfo.Interval = #1/1/2010#.AddSeconds(logSetting.Intervall)
            probeInfo.SaveMode = logSetting.SaveMode
            probeInfo.Path = logSetting.SaveDirectory
            probeInfo.FileName = logSetting.FileName
        Else
            probeInfo.Interval = #1/1/2010#
            probeInfo.SaveMode = -1
            probeInfo.Path = ""
            probeInfo.FileName = ""
        End If

        m_ProbeInfoList.Add(probeInfo)

    End Sub

    ''' <summary>
    ''' Copies the editor values into the probe's stored setting and mirrors them into its row. It
    ''' does nothing for an index outside the list or for a probe that is already Activated, so a
    ''' running log keeps its settings.
    ''' </summary>
    Private Sub SaveSetting(ByVal selectedIndex As Integer)

        If m_ProbeInfoList Is Nothing Then Exit Sub

        If (selectedIndex < 0 Or selectedIndex >= m_ProbeInfoList.Count) Then Exit Sub

        Dim probeInfo As ProbeRecordInfo = m_ProbeInfoList(selectedIndex)

        Dim devID As Integer = m_ProbeInfoList(selectedIndex).DeviceIndex
        Dim prbNr As Integer = m_ProbeInfoList(selectedIndex).ProbeNumber


        Dim logSetting As ProbeRecordSetting = m_deviceSettings(devID).RecordSettings(prbNr)


        If (logSetting.Activated = True) Then Exit Sub


        With logSetting

            ' Only the time-of-day part counts. A picker showing 00:02:30 stores 150.
            .Intervall = CInt(DateTimePicker1.Value.TimeOfDay.TotalSeconds)

            probeInfo.Interval = #1/1/2010#.AddSeconds(.Intervall)

            .SaveMode = CType(CInt(cbSaveMode.SelectedValue), ProbeRecordSetting.FileMode)
            probeInfo.SaveMode = .SaveMode

            .SaveDirectory = txtPath.Text
            probeInfo.Path = .SaveDirectory

            ' The file name is composed here. With the timestamp indexer, the stored name
            ' therefore carries the time of Apply rather than the time of Start.
            Dim strProbeText As String = GetProbeText(CType(cbDeviceText.SelectedValue, DeviceText), probeInfo)

            .FileName = ComposeFileName(txtName.Text, strProbeText, CType(cbIndexer.SelectedValue, ProbeRecordSetting.Indexer), probeInfo.SaveMode, CType(cbExtension.SelectedIndex, Extension))
            .FilePrefix = txtName.Text
            .DeviceDescriptionMode = CType(CInt(cbDeviceText.SelectedValue), ProbeRecordSetting.DescriptionMode)
            .FileIndexer = CType(CInt(cbIndexer.SelectedValue), ProbeRecordSetting.Indexer)
            .FileExtension = CType(cbExtension.SelectedIndex, ProbeRecordSetting.Extension)

            probeInfo.FileName = .FileName

            .CreatePDF = cbCreatePDF.Checked

            .MailPDF = cbSendPDF.Checked

            .MailAddresses = tbMailReceivers.Text

            ' Ready tells AddProbe to show these stored values the next time the rows are built.
            .Ready = True

        End With


    End Sub

    ''' <summary>
    ''' Joins prefix, probe text and index part with underscores and then adds the extension. "Lab",
    ''' "T1", Count, xls gives "Lab_T1_000.xls". "Lab", "T1", no indexer, log gives "Lab_T1.log",
    ''' because the trailing underscore is dropped.
    ''' </summary>
    Private Function ComposeFileName(ByVal userText As String, ByVal probeText As String, ByVal indexMode As ProbeRecordSetting.Indexer, ByVal filemode As ProbeRecordSetting.FileMode, ByVal extensionMode As Extension) As String

        Dim fileName As String

        If (Not String.IsNullOrEmpty(userText)) Then
            fileName = userText & "_"
        End If

        If (Not String.IsNullOrEmpty(probeText)) Then
            fileName &= probeText & "_"
        End If

        ' Count always appends the fixed text "000". TimeStamp appends the current local time as
        ' yyyyMMdd_HHmmss.
        If (indexMode = ProbeRecordSetting.Indexer.Count) Then
            fileName &= "000"
        ElseIf (indexMode = ProbeRecordSetting.Indexer.TimeStamp) Then
            fileName &= Format(Now, "yyyyMMdd_HHmmss")
        Else
            ' With no indexer, the last character, which is the underscore after the last text
            ' part, is removed. With both texts empty the name stays empty, and the result is just
            ' ".log" or ".xls".
            If (Not String.IsNullOrEmpty(fileName)) Then
                fileName = fileName.Remove(fileName.Length - 1)
            End If
        End If

        ' Any extension value other than xls gives ".log".
        If extensionMode = Extension.xls Then
            fileName &= ".xls"
        Else
            fileName &= ".log"
        End If


        ComposeFileName = fileName

    End Function

    ''' <summary>
    ''' Returns the text part taken from the probe for the chosen naming mode, with spaces removed
    ''' in every mode except Serial. When a needed field is empty, probeText is never assigned and
    ''' Nothing is returned, which ComposeFileName treats like an empty string.
    ''' </summary>
    Private Function GetProbeText(ByVal selection As DeviceText, ByVal probeSetting As ProbeRecordInfo) As String

        Dim probeText As String

        Select Case selection

            Case DeviceText.Description

                If (Not String.IsNullOrEmpty(probeSetting.Description)) Then

                    probeText = probeSetting.Description.Replace(" ", "")

                End If

            Case DeviceText.Serial

                If (Not String.IsNullOrEmpty(probeSetting.Serial)) Then

                    probeText = probeSetting.Serial

                End If

            Case DeviceText.DescPlusProbeNr

                If (Not String.IsNullOrEmpty(probeSetting.DeviceDescription)) Then
                    ' Probe numbers are shown one-based. Device description "Unit A" with
                    ' ProbeNumber 0 gives "UnitA_1".
                    probeText = probeSetting.DeviceDescription.Replace(" ", "") & "_" & CStr(probeSetting.ProbeNumber + 1)
                End If

            Case DeviceText.DescPlusProbeDesc

                ' Both descriptions must be non-empty, otherwise no probe text is added.
                If (Not String.IsNullOrEmpty(probeSetting.DeviceDescription) And Not String.IsNullOrEmpty(probeSetting.Description)) Then
                    probeText = probeSetting.DeviceDescription & "_" & probeSetting.Description
                    probeText = probeText.Replace(" ", "")

                End If


            Case Else

                probeText = ""

        End Select

        Return probeText

    End Function

    ''' <summary>
    ''' Shows a preview name built from the first selected grid row, or from row 0 when no row is
    ''' selected.
    ''' </summary>
    Private Sub UpdateExampleFileName()

        If m_ProbeInfoList.Count = 0 Then Exit Sub

        Dim selectedIndex As Integer

        If DataGridView1.SelectedRows.Count > 0 Then selectedIndex = DataGridView1.SelectedRows.Item(0).Index

        Dim strProbeText As String = GetProbeText(CType(cbDeviceText.SelectedValue, DeviceText), m_ProbeInfoList(selectedIndex))

        lblExampleName.Text = ComposeFileName(txtName.Text, strProbeText, CType(cbIndexer.SelectedValue, ProbeRecordSetting.Indexer), CType(cbSaveMode.SelectedValue, ProbeRecordSetting.FileMode), CType(cbExtension.SelectedIndex, Extension))

    End Sub

    ''' <summary>
    ''' PDF creation is offered only for save modes above Endless, meaning the daily to yearly
    ''' modes. Sending requires creation to be checked. Unchecking a box raises CheckedChanged,
    ''' which calls this method again until the states settle.
    ''' </summary>
    Private Sub UpdatePDFSettings()


        cbCreatePDF.Enabled = CBool(cbSaveMode.SelectedValue > ProbeRecordSetting.FileMode.Endless)
        cbSendPDF.Enabled = CBool(cbCreatePDF.Checked And cbSaveMode.SelectedValue > ProbeRecordSetting.FileMode.Endless)

        tbMailReceivers.Enabled = CBool(cbSendPDF.Checked And cbSaveMode.SelectedValue > ProbeRecordSetting.FileMode.Endless)

        If (cbSaveMode.SelectedValue = ProbeRecordSetting.FileMode.Endless) Then
            cbCreatePDF.Checked = False
            cbSendPDF.Checked = False
        End If

        If cbCreatePDF.Checked = False Then
            cbSendPDF.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Loads a probe's stored setting into the editor controls. Setting the combo values raises
    ''' their change handlers, which refresh the preview name and the PDF options.
    ''' </summary>
    Private Sub UpdateView(ByVal selectedIndex As Integer)

        If selectedIndex = m_currentViewIndex Then Exit Sub

        If m_ProbeInfoList Is Nothing Then Exit Sub

        If (selectedIndex < 0 Or selectedIndex >= m_ProbeInfoList.Count) Then Exit Sub

        Dim devID As Integer = m_ProbeInfoList(selectedIndex).DeviceIndex
        Dim prbNr As Integer = m_ProbeInfoList(selectedIndex).ProbeNumber


        With m_deviceSettings(devID).RecordSettings(prbNr)

            DateTimePicker1.Value = #1/1/2010#.AddSeconds(.Intervall)
            cbSaveMode.SelectedValue = CInt(.SaveMode)
            txtPath.Text = .SaveDirectory
            txtName.Text = .FilePrefix
            cbDeviceText.SelectedValue = CInt(.DeviceDescriptionMode)
            cbIndexer.SelectedValue = CInt(.FileIndexer)
            cbExtension.SelectedIndex = CInt(.FileExtension)

            cbCreatePDF.Checked = .CreatePDF
            cbSendPDF.Checked = .MailPDF
            tbMailReceivers.Text = .MailAddresses

        End With

        ' A zero interval is shown as 60 seconds and an empty path as the configured default path.
        ' These substitutions exist only in the editor until Apply saves them.
        If DateTimePicker1.Value = #1/1/2010# Then
            DateTimePicker1.Value = #1/1/2010#.AddSeconds(60)
        End If

        If txtPath.Text = "" Then
            txtPath.Text = IniFile.StrHW4Set.OnlineLoggDefaultPath
        End If

        m_currentViewIndex = selectedIndex

    End Sub

    ''' <summary>
    ''' Runs in two passes. The first pass checks every selected, not yet activated row and stops at
    ''' the first failure with a message titled with the probe's description and serial. Only when
    ''' every row passes does the second pass activate them, so one bad row activates none.
    ''' </summary>
    Private Sub StartLogging()

        Dim invalidChars() As Char = Path.GetInvalidFileNameChars

        ' Newline-separated list of the full paths accepted so far in this run, used to reject two
        ' probes that log to the same file.
        Dim duplicteCheck As String = Nothing

        For Each probeInfo As ProbeRecordInfo In m_ProbeInfoList

            If Not (probeInfo.Selected = True And probeInfo.Activated = False) Then Continue For

            If String.IsNullOrEmpty(probeInfo.FileName) Then
                MsgBox(LNG("$100Filename fehlt"), MsgBoxStyle.Exclamation, probeInfo.Description & " (" & probeInfo.Serial & ")")
                Exit Sub
            End If

            If Not Directory.Exists(probeInfo.Path) Then
                MsgBox(LNG("$101Verzeichnis existiert nicht") & vbCrLf & probeInfo.Path, MsgBoxStyle.Exclamation, probeInfo.Description & " (" & probeInfo.Serial & ")")
                Exit Sub
            Else
                Try
                    ' Exception wird ausgelöst wenn Verzeichnis read only
                    Dim tmpFile As String
                    ' Writing and deleting a scratch file shows whether the folder can be written.
                    ' Any exception from either step is reported as missing write permission.
                    tmpFile = Path.Combine(probeInfo.Path, "tmp.tmp")
                    System.IO.File.WriteAllText(tmpFile, " ")
                    System.IO.File.Delete(tmpFile)
                Catch ex As Exception
                    MsgBox(LNG("$106Keine Schreibrechte") & vbCrLf & probeInfo.Path, MsgBoxStyle.Exclamation, probeInfo.Description & " (" & probeInfo.Serial & ")")
                    Exit Sub
                End Try
            End If

            ' Names shorter than five characters are rejected. An example is the four-character
            ' ".log" produced from an empty prefix, no probe text and no indexer.
            If (probeInfo.FileName.Length < 5) Then
                MsgBox(LNG("$102Dateiname nicht gültig") & vbCrLf & probeInfo.FileName, MsgBoxStyle.Exclamation, probeInfo.Description & " (" & probeInfo.Serial & ")")
                Exit Sub
            End If

            For Each invalidchar As Char In invalidChars
                If (probeInfo.FileName.Contains(invalidchar)) Then
                    MsgBox(LNG("$102Dateiname nicht gültig") & vbCrLf & probeInfo.FileName, MsgBoxStyle.Exclamation, probeInfo.Description & " (" & probeInfo.Serial & ")")
                    Exit Sub
                End If
            Next

            If File.Exists(probeInfo.Path & "\" & probeInfo.FileName) Then
                MsgBox(LNG("$103Datei existiert bereits!") & vbCrLf & probeInfo.FileName, MsgBoxStyle.Exclamation, probeInfo.Description & " (" & probeInfo.Serial & ")")
                Exit Sub
            End If

            If (Not String.IsNullOrEmpty(duplicteCheck)) Then
                If duplicteCheck.Contains(probeInfo.Path & "\" & probeInfo.FileName) Then
                    MsgBox(LNG("$104Datei doppelt vohanden") & vbCrLf & probeInfo.FileName, MsgBoxStyle.Exclamation, probeInfo.Description & " (" & probeInfo.Serial & ")")
                    Exit Sub
                End If
            End If
            duplicteCheck &= probeInfo.Path & "\" & probeInfo.FileName & vbCrLf

            ' An interval of 0 seconds, which is a picker showing midnight, is rejected.
            If (probeInfo.Interval.TimeOfDay.TotalSeconds = 0) Then
                MsgBox(LNG("$105Intervall darf nicht Null sein"), MsgBoxStyle.Exclamation, probeInfo.Description & " (" & probeInfo.Serial & ")")
                Exit Sub
            End If

        Next

        ' Second pass. Activated is set on both the row and the stored setting, and these are the
        ' flags that later make SaveSetting skip the probe.
        For Each probeInfo As ProbeRecordInfo In m_ProbeInfoList

            If probeInfo.Selected = True And probeInfo.Activated = False Then
                probeInfo.Activated = True
                m_deviceSettings(probeInfo.DeviceIndex).RecordSettings(probeInfo.ProbeNumber).Activated = True
            End If

        Next

        DataGridView1.Refresh()

        ' Saves the current editor values as the defaults, not the per-probe values. For the combo
        ' boxes the list index is stored rather than the value.
        SaveIniSettings()

    End Sub

    ''' <summary>
    ''' Affects every selected row, active or not. The row display is reset, and Ready = False makes
    ''' AddProbe show placeholders next time, although the stored path and name stay in the setting.
    ''' </summary>
    Private Sub StopLogging()

        For Each probeInfo As ProbeRecordInfo In m_ProbeInfoList

            If probeInfo.Selected = True Then
                probeInfo.Activated = False

                probeInfo.Path = ""
                probeInfo.FileName = ""
                probeInfo.Interval = #1/1/2010#
                probeInfo.SaveMode = -1

                m_deviceSettings(probeInfo.DeviceIndex).RecordSettings(probeInfo.ProbeNumber).Activated = False
                m_deviceSettings(probeInfo.DeviceIndex).RecordSettings(probeInfo.ProbeNumber).Ready = False

            End If

        Next

        DataGridView1.Refresh()

    End Sub

    Private Sub ShowSelectedCount()

        Dim probeCount As Integer

        For Each probeInfo As ProbeRecordInfo In m_ProbeInfoList
            If probeInfo.Selected = True Then probeCount += 1
        Next

        ' Exactly one selected probe uses a different text key from any other count, zero
        ' included.
        If probeCount = 1 Then

            lblSelectedCount.Text = CStr(probeCount) & " " & LNG("$013Fühler gewählt")

        Else

            lblSelectedCount.Text = CStr(probeCount) & " " & LNG("$014Fühler gewählt")

        End If

    End Sub


    ''' <summary>
    ''' Rebuilds the three combo lists with translated names on every init. Save-mode values are 0,
    ''' 2, 3, 4 and 5, and SaveSetting casts them to FileMode, so 1 is never offered.
    ''' </summary>
    Private Sub ApplyLanguageSettings()

        m_SaveModeList = New List(Of uCtrlAlarmConfig.NameValueClass)
        m_SaveModeList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$110Endlos"), 0))
        m_SaveModeList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$111Jeden Tag"), 2))
        m_SaveModeList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$112Jede Woche"), 3))
        m_SaveModeList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$113Jeden Monat"), 4))
        m_SaveModeList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$114Jedes Jahr"), 5))


        cbSaveMode.DisplayMember = "Name"
        cbSaveMode.ValueMember = "Value"
        cbSaveMode.DataSource = m_SaveModeList

        m_DeviceTextList = New List(Of uCtrlAlarmConfig.NameValueClass)
        m_DeviceTextList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$120Keine"), CInt(DeviceText.None)))
        m_DeviceTextList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$121Beschreibung"), CInt(DeviceText.Description)))
        m_DeviceTextList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$122SerieNr"), CInt(DeviceText.Serial)))
        m_DeviceTextList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$123Beschreibung + FühlerNr"), CInt(DeviceText.DescPlusProbeNr)))
        m_DeviceTextList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$124Geräte + Fühler Beschreibung"), CInt(DeviceText.DescPlusProbeDesc)))

        cbDeviceText.DisplayMember = "Name"
        cbDeviceText.ValueMember = "Value"
        cbDeviceText.DataSource = m_DeviceTextList

        m_IndexerList = New List(Of uCtrlAlarmConfig.NameValueClass)
        ' Values 0 to 2 are cast to ProbeRecordSetting.Indexer, which ComposeFileName compares
        ' with Count and TimeStamp.
        m_IndexerList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$130Keine"), 0))
        m_IndexerList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$131Zähler"), 1))
        m_IndexerList.Add(New uCtrlAlarmConfig.NameValueClass(LNG("$132Zeitstempel"), 2))


        cbIndexer.DisplayMember = "Name"
        cbIndexer.ValueMember = "Value"
        cbIndexer.DataSource = m_IndexerList


        ColumnLog.HeaderText = LNG("$001Log")
        ColumnInterval.HeaderText = LNG("$002Interval")
        ColumnDescription.HeaderText = LNG("$003Desc")
        ColumnSerial.HeaderText = LNG("$004Snr")
        ColumnSaveMode.HeaderText = LNG("$005Mode")
        ColumnFilename.HeaderText = LNG("$006Filename")
        ColumnPath.HeaderText = LNG("$007Pfad")

        ' Translates every control in the tree that carries a numeric Tag.
        InitLanguage(Me)

    End Sub


    ''' <summary>
    ''' Writes to the shared IniFile.StrHW4Set values. UpdateView reads OnlineLoggDefaultPath from
    ''' there as the fallback path.
    ''' </summary>
    Private Sub SaveIniSettings()

        IniFile.StrHW4Set.OnlineLoggDefaultInterval = CInt(DateTimePicker1.Value.TimeOfDay.TotalSeconds())
        IniFile.StrHW4Set.OnlineLoggDefaultMode = cbSaveMode.SelectedIndex
        IniFile.StrHW4Set.OnlineLoggDefaultPath = txtPath.Text
        IniFile.StrHW4Set.OnlineLoggDefaultName = txtName.Text
        IniFile.StrHW4Set.OnlineLoggDefaultDeviceText = cbDeviceText.SelectedIndex
        IniFile.StrHW4Set.OnlineLoggDefaultIndexer = cbIndexer.SelectedIndex
        IniFile.StrHW4Set.OnlineLoggDefaultExtension = cbExtension.SelectedIndex

    End Sub

    ''' <summary>
    ''' TextConst has the form "$" + three-digit id + default text. For example "$100Filename fehlt"
    ''' looks up key "000100" in section [uctrlLogConfig]. If that key is missing the result is
    ''' "Filename fehlt", without the "$". A non-numeric id gives 0 and skips the lookup. Any
    ''' exception returns "???".
    ''' </summary>
    Friend Shared Function LNG(ByVal TextConst As String) As String

        Try

            ' Überprüfen ob ein Language-Indikator der Form $xxx(Text)
            Dim id As Integer = CInt(Val(TextConst.Substring(1, 3)))

            Dim lngString As String

            ' When the id is 0 the lookup is skipped and lngString stays Nothing, which VB treats
            ' as equal to "" in the next test, so the default text is used.
            If id > 0 Then lngString = INI.ReadLanguageFile("[uctrlLogConfig]", Format(id, "000000"))

            ' wenn der Schlüssel nicht in der Datei, 
            If lngString = "" Then lngString = TextConst.Remove(0, 4)

            Return lngString

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try

    End Function

    ''' <summary>
    ''' Recursive walk over the control tree. A Tag of "15" looks up key "000015", and the control's
    ''' text is replaced only when a non-empty translation is found.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)

        Dim strLng As String

        Try
            ' Initialisiert die Tag-Liste

            If Val(Contr.Tag) > 0 Then
                strLng = INI.ReadLanguageFile("[uctrlLogConfig]", Format(Val(Contr.Tag), "000000"))
                If strLng > "" Then Contr.Text = strLng
            End If

            If Contr.Controls.Count > 0 Then
                For Each C As Control In Contr.Controls
                    InitLanguage(C)
                Next
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged

        Try

            UpdateExampleFileName()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub cbDeviceText_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDeviceText.SelectedIndexChanged

        Try

            UpdateExampleFileName()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub cbIndexer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbIndexer.SelectedIndexChanged

        Try

            UpdateExampleFileName()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub cbExtension_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbExtension.SelectedIndexChanged

        Try

            UpdateExampleFileName()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub cbSaveMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSaveMode.SelectedIndexChanged

        Try

            UpdateExampleFileName()

            UpdatePDFSettings()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try


    End Sub

    Private Sub cbCreatePDF_CheckedChanged(sender As Object, e As EventArgs) Handles cbCreatePDF.CheckedChanged

        UpdatePDFSettings()

    End Sub

    Private Sub cbSendPDF_CheckedChanged(sender As Object, e As EventArgs) Handles cbSendPDF.CheckedChanged

        UpdatePDFSettings()

    End Sub

    ''' <summary>
    ''' Removing focus on Enter keeps the box from being typed into, so the address list is changed
    ''' only through the dialog that Click opens.
    ''' </summary>
    Private Sub tbMailReceivers_Enter(sender As Object, e As EventArgs) Handles tbMailReceivers.Enter


        Me.ActiveControl = Nothing


    End Sub

    Private Sub tbMailReceivers_Click(sender As Object, e As EventArgs) Handles tbMailReceivers.Click

        EditMailReceivers()

    End Sub
    ''' <summary>
    ''' Addresses are stored joined with ";", and the tooltip lists them one per line. Closing the
    ''' dialog with anything other than OK leaves the text unchanged.
    ''' </summary>
    Private Sub EditMailReceivers()

        Using _frmMailEdit As New frm5MailEdit()

            _frmMailEdit.SetAddresses(tbMailReceivers.Text)

            If _frmMailEdit.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                tbMailReceivers.Text = String.Join(";", _frmMailEdit.GetAddresses().ToArray())
                ToolTip1.SetToolTip(Me.tbMailReceivers, tbMailReceivers.Text.Replace(";", vbNewLine))
            End If
        End Using

    End Sub


    Private Sub btnSelectPath_Click(sender As Object, e As EventArgs) Handles btnSelectPath.Click

        Dim dlg As New FolderBrowserDialog

        Try

            If (Not String.IsNullOrEmpty(txtPath.Text)) Then
                If (Directory.Exists(txtPath.Text)) Then
                    dlg.SelectedPath = txtPath.Text
                End If
            End If

            Dim result As DialogResult = dlg.ShowDialog()

            If result = Windows.Forms.DialogResult.OK Then
                ' The chosen folder is stored in lower case.
                txtPath.Text = dlg.SelectedPath.ToLower
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' With a single grid row, the selection flags are left as AddProbe set them. With more rows,
    ''' the editor is reloaded only when exactly one row is selected, and every row's Selected flag
    ''' is rebuilt from the grid selection by row index.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged

        Try

            If DataGridView1.Rows.Count = 0 Then Exit Sub

            If DataGridView1.Rows.Count <> 1 Then

                If DataGridView1.SelectedRows.Count = 1 Then
                    UpdateView(DataGridView1.SelectedRows(0).Index)

                End If

                If (m_ProbeInfoList.Count > 1) Then


                    Dim i As Integer

                    For i = 0 To m_ProbeInfoList.Count - 1
                        m_ProbeInfoList(i).Selected = False
                    Next

                    For i = 0 To DataGridView1.SelectedRows.Count - 1
                        m_ProbeInfoList(DataGridView1.SelectedRows(i).Index).Selected = True
                    Next
                End If

            End If

            UpdateExampleFileName()

            ShowSelectedCount()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the editor values to every selected row. With no selection and exactly one row, that
    ''' row is saved.
    ''' </summary>
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click

        Try

            If DataGridView1.SelectedRows.Count > 0 Then


                For i As Integer = 0 To DataGridView1.SelectedRows.Count - 1
                    SaveSetting(DataGridView1.SelectedRows(i).Index)
                Next

            ElseIf m_ProbeInfoList.Count = 1 Then
                SaveSetting(0)
            End If

            DataGridView1.Refresh()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click

        Try

            StartLogging()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles btnStop.Click

        Try

            StopLogging()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the interval's seconds on multiples of 5. jo holds the last accepted value. A
    ''' one-second step up from :05 to :06 becomes :10, a step down from :05 to :04 becomes :00, and
    ''' :59 after :00 becomes :55. Any other non-multiple reverts to jo. Each correction raises this
    ''' handler again, and the value then lands on a multiple of 5 and is stored in jo.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged

        Static jo As Date

        Try

            If DateTimePicker1.Value.Second Mod 5 > 0 Then
                If DateTimePicker1.Value.Second = (jo.Second + 1) Then
                    DateTimePicker1.Value = DateTimePicker1.Value.AddSeconds(4)
                ElseIf DateTimePicker1.Value.Second = (jo.Second - 1) Then
                    DateTimePicker1.Value = DateTimePicker1.Value.AddSeconds(-4)
                ElseIf DateTimePicker1.Value.Second = 59 And jo.Second = 0 Then
                    DateTimePicker1.Value = DateTimePicker1.Value.AddSeconds(-4)
                Else
                    DateTimePicker1.Value = jo
                End If
            Else
                jo = DateTimePicker1.Value
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


    ''' <summary>
    ''' Combo values are cast directly to this enum, so the member order must stay as listed.
    ''' </summary>
    Enum DeviceText
        None
        Description
        Serial
        DescPlusProbeNr
        DescPlusProbeDesc

    End Enum

    ''' <summary>
    ''' cbExtension.SelectedIndex is cast straight to this enum, so item 0 of that combo must be xls
    ''' and item 1 must be log.
    ''' </summary>
    Enum Extension
        xls
        log
    End Enum

End Class

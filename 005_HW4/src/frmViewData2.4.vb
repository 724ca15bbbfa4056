' Builds the statistics view and the clipboard exports for the log files opened as tabs of the
' viewer form. Each tab page maps to its LogFile through TabPagesLogFileDict, and the lookup
' helpers find the file list, the list view or the header box by walking that dictionary.
' CalcStatistics merges the channels of the chosen files by name and unit over a date range and
' hands each merged series to LogFileStatistics.Calc. AddUpdateStatsPage then renders those
' results as text in a tab it creates on first use. The two export routines copy list view rows to
' the clipboard as tab-separated text, either from one list or from every tab within the chart's
' visible time span.
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Math

Partial Public Class frmViewData2
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region

#Region "Statistics"

    ''' <summary>
    ''' Returns the files in the dictionary's enumeration order, one per tab page; the list is new,
    ''' so callers can filter it without touching the dictionary.
    ''' </summary>
    Private Function GetAllLogFiles() As List(Of LogFile)
        Dim fileList As New List(Of LogFile)
        For Each de As KeyValuePair(Of TabPage, LogFile) In TabPagesLogFileDict
            fileList.Add(de.Value)
        Next
        Return fileList
    End Function

    ''' <summary>
    ''' Matches by reference, not by content, and assumes the list view is the tab page's first
    ''' control; returns Nothing when the file has no tab.
    ''' </summary>
    Private Function GetListViewForLogfile(ByVal lf As LogFile) As ListView
        For Each de As KeyValuePair(Of TabPage, LogFile) In TabPagesLogFileDict
            If de.Value Is lf Then
                Return DirectCast(de.Key.Controls(0), ListView)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Same lookup as GetListViewForLogfile, but takes the tab's third control, which must be a
    ''' TextBox or DirectCast throws.
    ''' </summary>
    Private Function GetHeaderTextForLogfile(ByVal lf As LogFile) As TextBox
        For Each de As KeyValuePair(Of TabPage, LogFile) In TabPagesLogFileDict
            If de.Value Is lf Then
                Return DirectCast(de.Key.Controls(2), TextBox)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Merges channels across files: a channel is identified by its lower-cased name plus unit, so
    ''' 'Temp' in °C from two files feeds one series, e.g. key 'temp°c', shown as 'Temp [°C]'. Only
    ''' entries with fromDate &lt;= timestamp &lt;= toDate are kept. Returns one LogFileStatistics
    ''' per key, even if that key's series ended up empty.
    ''' </summary>
    Private Function CalcStatistics(ByVal files As List(Of LogFile), ByVal fromDate As Date, ByVal toDate As Date) As List(Of LogFileStatistics)

        Dim data As New Dictionary(Of String, List(Of LogFileStatistics.TimeStampValue))
        Dim name As New Dictionary(Of String, String)
        Dim alarms As New Dictionary(Of String, LogFile.AlarmSettings)

        For file As Integer = 0 To files.Count - 1
            Dim lf As LogFile = files(file)
            For unitInfo As Integer = 0 To lf.UnitInfos.Count - 1
                Dim ui As LogFile.UnitInfo = lf.UnitInfos(unitInfo)
                ' The key ignores case, but the display id keeps the casing of the first file that
                ' contributes this channel, because later files never overwrite name.
                Dim key As String = ui.Name.ToLower & ui.Unit.ToLower
                Dim id As String = String.Format("{0} [{1}]", ui.Name, ui.Unit)

                If (Not data.ContainsKey(key)) Then
                    data.Add(key, New List(Of LogFileStatistics.TimeStampValue))
                End If

                If (Not name.ContainsKey(key)) Then
                    name.Add(key, id)
                End If

                For Each entry As LogFile.Entry In lf.Data
                    If (entry.TimeStamp < fromDate) Or (entry.TimeStamp > toDate) Then Continue For
                    ' Values is indexed by the unit position, so each entry's value array must
                    ' follow the order of UnitInfos.
                    data(key).Add(New LogFileStatistics.TimeStampValue(entry.TimeStamp, entry.Values(unitInfo)))
                Next

                If (Not alarms.ContainsKey(key)) Then
                    ' The first file's settings are stored as a clone, so the CompareClear calls
                    ' for later files act on that clone rather than on the first file's own alarm
                    ' settings.
                    alarms.Add(key, CType(ui.Alarms.Clone, LogFile.AlarmSettings))
                Else
                    alarms(key).CompareClear(ui.Alarms)
                End If
            Next
        Next

        Dim ret As New List(Of LogFileStatistics)
        For Each de As KeyValuePair(Of String, List(Of LogFileStatistics.TimeStampValue)) In data
            Dim valueList As List(Of LogFileStatistics.TimeStampValue) = de.Value
            Dim alarmSetting As LogFile.AlarmSettings = alarms(de.Key)
            Dim dataName As String = name(de.Key)
            ' The boolean tells Calc whether the channel is in Fahrenheit, detected only from the
            ' '°F' in the display id.
            Dim stat As LogFileStatistics = LogFileStatistics.Calc(valueList, dataName.Contains("°F"), alarmSetting)
            stat.Name = dataName
            ret.Add(stat)
        Next
        Return ret

    End Function

    ''' <summary>
    ''' Builds the report as a list of lines and writes it into the statistics text box in one step;
    ''' labels are read from the language file by section and key. Order: file summary, one block
    ''' per channel, then, for each channel that has alarms, its individual alarms followed by
    ''' per-priority and total counts and durations.
    ''' </summary>
    Private Sub AddUpdateStatsPage(ByVal files As List(Of LogFile), ByVal stats As List(Of LogFileStatistics))

        Dim txt_FileInfo As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000700")
        Dim txt_Values As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000701")
        Dim txt_Minimum As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000702")
        Dim txt_Maximum As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000703")
        Dim txt_Avg As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000704")
        Dim txt_SD As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000705")
        Dim txt_Alarm As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000203")
        Dim txt_From As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000708")
        Dim txt_To As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000709")
        Dim txt_MKT As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000710")

        Dim txt_Proc As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000022")
        Dim txt_Dev As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000023")
        Dim txt_Ver As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000024")
        Dim txt_Ser As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000025")
        Dim txt_Prb As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000026")
        Dim txt_Alarms As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000706")
        Dim txt_AlarmEx As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000707")

        Dim txt_Prio As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "003301")
        Dim txt_Low As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "003302")
        Dim txt_Med As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "003303")
        Dim txt_High As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "003304")
        Dim txt_Total As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "003305")

        Dim txt_Count As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "003200")
        Dim txt_Dur As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "003201")

        ' Indexed directly by alarm priority, so Low, Medium and High must convert to 0, 1 and 2.
        Dim prio() As String = New String() {txt_Low, txt_Med, txt_High}

        Dim textStr As New List(Of String)

        Dim l1 As String = " "

        ' One file gets its header details and entry count; several files instead get their names
        ' and the overall time span, and their value counts move into each channel block below.
        If (files.Count = 1) Then
            ' ha csak egy fájl van kijelölve, akkor részletesebb info
            Dim lf As LogFile = files(0)
            textStr.Add(lf.FileName)

            With lf.Header
                If (Not String.IsNullOrEmpty(.ProcName)) Then textStr.Add(String.Format("{0}:{1}{2}", txt_Proc, l1, .ProcName))
                If (Not String.IsNullOrEmpty(.DevName)) Then textStr.Add(String.Format("{0}:{1}{2}", txt_Dev, l1, .DevName))
                If (Not String.IsNullOrEmpty(.DevVersion)) Then textStr.Add(String.Format("{0}:{1}{2}", txt_Ver, l1, .DevVersion))
                If (Not String.IsNullOrEmpty(.DevSerial)) Then textStr.Add(String.Format("{0}:{1}{2}", txt_Ser, l1, .DevSerial))
                If (Not String.IsNullOrEmpty(.PrbInfo)) Then textStr.Add(String.Format("{0}:{1}{2}", txt_Prb, l1, .PrbInfo))
            End With

            textStr.Add(String.Format("{0}:{1}{2} {3}", txt_FileInfo, l1, lf.Data.Count, txt_Values))

        Else
            Dim fileList As New List(Of String)
            For Each f As LogFile In files
                fileList.Add(f.FileName)
            Next
            textStr.Add(String.Join(", ", fileList.ToArray))

            ' ha több fájl van kiválasztva
            Dim firstDate As Date = Date.MaxValue
            ' Earliest first value and latest last value across all channels; with no statistics
            ' the starting values Date.MaxValue and Date.MinValue are printed unchanged.
            Dim lastDate As Date = Date.MinValue
            For Each stat As LogFileStatistics In stats
                If stat.FirstValue < firstDate Then firstDate = stat.FirstValue
                If stat.LastValue > lastDate Then lastDate = stat.LastValue
            Next
            textStr.Add(String.Format("{0}:{1}{2} {3}", txt_From, l1, firstDate.ToShortDateString, firstDate.ToLongTimeString))
            textStr.Add(String.Format("{0}:{1}{2} {3}", txt_To, l1, lastDate.ToShortDateString, lastDate.ToLongTimeString))
        End If

        For Each stat As LogFileStatistics In stats
            textStr.Add("")
            textStr.Add(stat.Name)
            ' The per-channel count is added only for multiple files; for a single file the total
            ' was already printed above.
            If files.Count <> 1 Then textStr.Add(String.Format("{0}:{1}{2} {3}", txt_FileInfo, l1, stat.Count, txt_Values))
            textStr.Add(String.Format("{0}:{1}{2:0.00}    ({3} {4})", txt_Minimum, l1, stat.Min.Value, stat.Min.TimeStamp.ToShortDateString, stat.Min.TimeStamp.ToLongTimeString))
            textStr.Add(String.Format("{0}:{1}{2:0.00}    ({3} {4})", txt_Maximum, l1, stat.Max.Value, stat.Max.TimeStamp.ToShortDateString, stat.Max.TimeStamp.ToLongTimeString))
            textStr.Add(String.Format("{0}:{1}{2:0.000}", txt_Avg, l1, stat.Avg))
            textStr.Add(String.Format("{0}:{1}{2:0.000}", txt_SD, l1, stat.SD))
            ' MKT is shown only for channels whose display id carries a Celsius or Fahrenheit
            ' unit.
            If stat.Name.Contains("°C") Or stat.Name.Contains("°F") Then
                textStr.Add(String.Format("{0}:{1}{2:0.000}", txt_MKT, l1, stat.MKT))
            End If
        Next

        ' alarm statok
        textStr.Add("")
        ' Numbers alarms across all channels, not per channel: two alarms on the first channel and
        ' one on the second are labeled 1, 2 and 3.
        Dim alarmCount As Integer = 0

        For Each stat As LogFileStatistics In stats
            ' Channels without alarms are skipped entirely, including their priority and total
            ' summaries.
            If (stat.Alarms.Count = 0) Then Continue For

            For Each a As LogFileStatistics.AlarmEntry In stat.Alarms
                alarmCount += 1
                textStr.Add("")
                textStr.Add(String.Format("{0} {1}", txt_Alarms, alarmCount))
                textStr.Add(String.Format("{0} {1}", txt_Prio, prio(a.Priority)))
                textStr.Add(stat.Name)

                textStr.Add(String.Format("{0}: {1}", txt_AlarmEx, a.Count))
                textStr.Add(String.Format("{0}: {1} {2}", txt_From, a.Start.ToShortDateString, a.Start.ToLongTimeString))
                textStr.Add(String.Format("{0}: {1} {2}", txt_To, a.End.ToShortDateString, a.End.ToLongTimeString))

                textStr.Add(String.Format("{0}: {1:0.00}    ({2} {3})", txt_Minimum, a.Min.Value, a.Min.TimeStamp.ToShortDateString, a.Min.TimeStamp.ToLongTimeString))
                textStr.Add(String.Format("{0}: {1:0.00}    ({2} {3})", txt_Maximum, a.Max.Value, a.Max.TimeStamp.ToShortDateString, a.Max.TimeStamp.ToLongTimeString))
            Next

            ' Each priority block appears only when AlarmStats has an entry for that priority; the
            ' total block below is written for every channel that reached this point.
            If (stat.AlarmStats.ContainsKey(LogFileStatistics.AlarmEntry.eAlarmPriority.Low)) Then
                Dim p As LogFileStatistics.AlarmEntry.eAlarmPriority = LogFileStatistics.AlarmEntry.eAlarmPriority.Low
                textStr.Add("")
                textStr.Add(String.Format("{0} {1} {2}", txt_FileInfo, txt_Prio, prio(p)))
                textStr.Add(String.Format("{0} {1}", txt_FileInfo, stat.Name))
                textStr.Add(String.Format("{0}: {1}", txt_Count, stat.AlarmStats(p).Count))
                textStr.Add(String.Format("{0}: {1}", txt_Dur, stat.AlarmStats(p).Duration))
            End If

            If (stat.AlarmStats.ContainsKey(LogFileStatistics.AlarmEntry.eAlarmPriority.Medium)) Then
                Dim p As LogFileStatistics.AlarmEntry.eAlarmPriority = LogFileStatistics.AlarmEntry.eAlarmPriority.Medium
                textStr.Add("")
                textStr.Add(String.Format("{0} {1} {2}", txt_FileInfo, txt_Prio, prio(p)))
                textStr.Add(String.Format("{0} {1}", txt_FileInfo, stat.Name))
                textStr.Add(String.Format("{0}: {1}", txt_Count, stat.AlarmStats(p).Count))
                textStr.Add(String.Format("{0}: {1}", txt_Dur, stat.AlarmStats(p).Duration))
            End If

            If (stat.AlarmStats.ContainsKey(LogFileStatistics.AlarmEntry.eAlarmPriority.High)) Then
                Dim p As LogFileStatistics.AlarmEntry.eAlarmPriority = LogFileStatistics.AlarmEntry.eAlarmPriority.High
                textStr.Add("")
                textStr.Add(String.Format("{0} {1} {2}", txt_FileInfo, txt_Prio, prio(p)))
                textStr.Add(String.Format("{0} {1}", txt_FileInfo, stat.Name))
                textStr.Add(String.Format("{0}: {1}", txt_Count, stat.AlarmStats(p).Count))
                textStr.Add(String.Format("{0}: {1}", txt_Dur, stat.AlarmStats(p).Duration))
            End If

            textStr.Add("")
            textStr.Add(String.Format("{0} {1}", txt_FileInfo, txt_Total))
            textStr.Add(String.Format("{0} {1}", txt_FileInfo, stat.Name))
            textStr.Add(String.Format("{0}: {1}", txt_Count, stat.AlarmStatsTotal.Count))
            textStr.Add(String.Format("{0}: {1}", txt_Dur, stat.AlarmStatsTotal.Duration))
        Next

        ' The text box and its tab are created once, on the first call; later calls just replace
        ' the text, so the tab keeps its place in tabCtrl.
        If (StatisticsTextBox Is Nothing) Then
            StatisticsTextBox = New TextBox
            StatisticsTextBox.Multiline = True
            StatisticsTextBox.Dock = DockStyle.Fill
            StatisticsTextBox.ReadOnly = True
            StatisticsTextBox.BackColor = Color.White
            StatisticsTextBox.ScrollBars = ScrollBars.Vertical
            StatisticsTextBox.Font = New Font(FontFamily.GenericMonospace, 8.25F)

            ' The tab caption is the alarm label followed by four spaces, and the tag marks this
            ' page as the statistics tab.
            Dim tb As New TabPage(txt_Alarm & "".PadRight(4))
            tb.Tag = STR_TAG_STATISTICS
            tb.Controls.Add(StatisticsTextBox)
            tabCtrl.TabPages.Add(tb)
        End If

        ' Trim drops the blank separator lines at the start and end of the report.
        StatisticsTextBox.Text = String.Join(Environment.NewLine, textStr.ToArray).Trim
    End Sub


    ''' <summary>
    ''' Copies a list view as tab-separated text: a header row of column titles, then every row, or
    ''' only the selected ones when onlySelecteds is True. Any exception is logged and nothing is
    ''' placed on the clipboard.
    ''' </summary>
    Private Sub ExportFileData(ByVal lv As ListView, ByVal onlySelecteds As Boolean)
        Try
            ' Collect the selected items' text.
            Dim result As New Text.StringBuilder()
            Dim row_txt As New Text.StringBuilder()

            For c As Integer = 0 To lv.Columns.Count - 1
                row_txt.Append(lv.Columns(c).Text & vbTab)
            Next
            ' TrimEnd removes the trailing tab, and also the tabs of empty trailing cells: cells
            ' 'a', '', '' become just 'a'.
            result.AppendLine(row_txt.ToString.TrimEnd)

            For i As Integer = 0 To lv.Items.Count - 1
                If (lv.Items(i).Selected Or (Not onlySelecteds)) Then
                    row_txt = New Text.StringBuilder()
                    For c As Integer = 0 To lv.Columns.Count - 1
                        ' Each item must have at least as many subitems as the list has columns,
                        ' or the index throws and the export is logged and abandoned.
                        row_txt.Append(lv.Items(i).SubItems(c).Text & vbTab)
                    Next
                    result.AppendLine(row_txt.ToString.TrimEnd)
                End If
            Next

            ' Put the collected text on the Clipboard.
            Clipboard.SetData(DataFormats.Text, result.ToString.Trim)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Copies rows from every log tab whose timestamp lies inside the chart's current X-axis range,
    ''' grouped by tab, with each group headed by that tab's column titles. Unlike ExportFileData,
    ''' it has no exception handler.
    ''' </summary>
    Private Sub ExportChartVisibleData()

        Dim tMin As DateTime = mChart.GetXAxisMinDate
        Dim tMax As DateTime = mChart.GetXAxisMaxDate

        Dim row_txt As Text.StringBuilder

        Dim headerList As New List(Of String)
        Dim pages(TabPagesLogFileDict.Count - 1) As TabPage
        ' The pages array fixes one tab order, so headerList(p) and the second loop's page p refer
        ' to the same tab.
        TabPagesLogFileDict.Keys.CopyTo(pages, 0)
        For p As Integer = 0 To pages.Length - 1
            Dim lv As ListView = DirectCast(pages(p).Controls(0), ListView)

            row_txt = New Text.StringBuilder()

            For c As Integer = 0 To lv.Columns.Count - 1
                row_txt.Append(lv.Columns(c).Text & vbTab)
            Next
            headerList.Add(row_txt.ToString.TrimEnd)
        Next


        ' Collect the filtered values.
        Dim result As New Text.StringBuilder()

        For p As Integer = 0 To pages.Length - 1
            Dim lv As ListView = DirectCast(pages(p).Controls(0), ListView)
            Dim headerWritten As Boolean = False

            For i As Integer = 0 To lv.Items.Count - 1
                ' The timestamp is rebuilt from the second and third columns as date plus time and
                ' parsed with CDate, which follows the current culture and throws if the text
                ' cannot be read as a date.
                Dim arg As String = lv.Items(i).SubItems(1).Text & " " & lv.Items(i).SubItems(2).Text
                Dim tt As Date = CDate(arg)
                If (tt >= tMin) And (tt <= tMax) Then
                    ' A tab's header is written just before its first in-range row, so tabs with
                    ' no rows in range leave nothing in the output.
                    If (Not headerWritten) Then
                        result.AppendLine(headerList(p))
                        headerWritten = True
                    End If
                    row_txt = New Text.StringBuilder()
                    For c As Integer = 0 To lv.Columns.Count - 1
                        row_txt.Append(lv.Items(i).SubItems(c).Text & vbTab)
                    Next
                    result.AppendLine(row_txt.ToString.TrimEnd)
                ElseIf tMin > tMax Then
                    Exit For
                End If
            Next
        Next
        ' Put the collected text on the Clipboard.
        Clipboard.SetData(DataFormats.Text, result.ToString.Trim)
    End Sub

#End Region

End Class

' Builds landscape PDF reports from logged measurement series with MigraDocCore and draws each
' series as a ZedGraph chart. Each chart is saved as a temporary JPEG and placed in a table next
' to its statistics. Create picks one of two paths: the single path gives each logger file a chart
' page and an optional alarm statistics page, and the combined path does the same for one value
' grouped across several devices. Both paths end in SaveReportToPDF, which renders and saves the
' document and then deletes the images listed in _TempFiles, and in SendPDFasMail, which mails the
' saved file. The images must therefore exist before rendering, and the file must be saved before
' mailing. Limit bars, labels and the roller marker are added to a chart only after its axis scale
' is computed, because they read that scale.
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.DocumentObjectModel.Tables
Imports MigraDocCore.Rendering
Imports PdfSharpCore.Pdf

''' <summary>
''' Holds one report request. Every step reads the data and options given to the constructor, and
''' the alarm pages also write limits and alarm statistics back into the data's value objects.
''' </summary>
Public Class PDFDataReport

    ''' <summary>
    ''' Report data. The alarm statistics pages overwrite AlarmLow, AlarmHigh and AlarmStatistics on
    ''' its value objects, so those changes outlive this report.
    ''' </summary>
    Private _Data As DataReport
    ''' <summary>
    ''' Options read by every step, from layout and limits to saving and mailing; nothing in this
    ''' class writes to them.
    ''' </summary>
    Private _Options As ReportOptions
    ''' <summary>
    ''' Paths of the chart JPEGs written by SaveZedGraphToImage. SaveReportToPDF deletes these files
    ''' after saving and then clears the list, so the same instance can later build another report.
    ''' </summary>
    Private _TempFiles As New List(Of String)

    ''' <summary>
    ''' Only stores the two arguments; no work happens until Create is called.
    ''' </summary>
    Public Sub New(ByVal data As DataReport, ByVal options As ReportOptions)
        _Data = data
        _Options = options
    End Sub

    ''' <summary>
    ''' Curve palette of 24 colours. A series gets the colour at its position in the report's
    ''' SummaryValueData modulo 24, so the same series keeps its colour in the separate and the
    ''' combined chart. Index 25 wraps round to Red.
    ''' </summary>
    Private Shared ChartColors() As Drawing.Color = {Drawing.Color.Blue, Drawing.Color.Red, Drawing.Color.Green _
                                      , Drawing.Color.DarkBlue, Drawing.Color.DarkRed, Drawing.Color.DarkGreen _
                                      , Drawing.Color.Black, Drawing.Color.BlueViolet _
                                      , Drawing.Color.Aqua, Drawing.Color.Brown _
                                      , Drawing.Color.Chocolate, Drawing.Color.Coral, Drawing.Color.DarkCyan _
                                      , Drawing.Color.DarkKhaki, Drawing.Color.DarkGoldenrod, Drawing.Color.DarkMagenta _
                                      , Drawing.Color.DarkOliveGreen, Drawing.Color.DarkOrange, Drawing.Color.DarkSalmon _
                                      , Drawing.Color.DarkSlateGray, Drawing.Color.DarkViolet _
                                      , Drawing.Color.DeepPink, Drawing.Color.Olive, Drawing.Color.Tomato}

    ''' <summary>
    ''' Runs the path selected by ReportType. Any other value produces nothing, not even a file or a
    ''' mail.
    ''' </summary>
    Public Sub Create()
        If _Options.ReportType = EReportType.SingleReport Then
            CreateSingleReport()
        ElseIf _Options.ReportType = EReportType.CombinedReport Then
            CreateCombinedReport()
        End If
    End Sub

#Region "Single Report"
    ''' <summary>
    ''' Builds one document that covers all logger files of _Data. Each file gets its chart page,
    ''' followed by its alarm page when limits apply, and the finished document is then saved and
    ''' mailed once.
    ''' </summary>
    Private Sub CreateSingleReport()

        'neues PDF-Document anlegen
        Dim pdfDoc = New MigraDocCore.DocumentObjectModel.Document

        'Dokument einstellen
        pdfDoc.DefaultPageSetup.Orientation = Orientation.Landscape

        ' Arial Unicode einstellen
        If IniFile.StrHW4Set.PDFUseArialUniCodeMS AndAlso Tools.IsFontInstalled("Arial Unicode MS") Then
            ' The base style switches to this Unicode font only when the setting is on and the
            ' font is installed; otherwise the document keeps its default font.
            pdfDoc.Styles("Normal").Font.Name = "Arial Unicode MS"
        End If

        'jede Logger-Datei in einer Seite ausgeben
        For Each rep In _Data.Reports

            'Einzelreport anfügen
            AddSingleReportPage(pdfDoc, rep)

            'Alarmstatistik anfügen
            AddSingleReportAlarmStatsPage(pdfDoc, rep)

        Next

        'erzeugtes Dokument in Datei speichern und ggf. anzeigen
        SaveReportToPDF(pdfDoc)

        'PDF vielleicht noch per Mail wegschicken
        SendPDFasMail()

    End Sub

    ''' <summary>
    ''' Fills one new section with a block of table rows for each visible value, with the chart
    ''' image on the left and its statistics on the right. In combined mode a single chart for all
    ''' values is rendered instead, and its image cell is merged down over the rows of every value.
    ''' </summary>
    Private Sub AddSingleReportPage(ByVal doc As Document, ByVal rep As SingleReport)

        'eine neue Seite anlegen
        Dim section As Section = doc.AddSection()

        ' Hidden values are dropped here, so the chart count, the statistics font size and the
        ' table rows all follow the filtered count, not the file's.
        Dim sumVals = GetFilteredSummaryValueData(rep)

        'Abmessunden der Seite holen
        Dim pageWidth = section.Document.DefaultPageSetup.PageWidth.Point
        Dim pageLMargin = section.Document.DefaultPageSetup.LeftMargin.Point
        Dim pageRMargin = section.Document.DefaultPageSetup.RightMargin.Point
        Dim pageHeight = section.Document.DefaultPageSetup.PageHeight.Point
        Dim pageTMargin = section.Document.DefaultPageSetup.TopMargin.Point
        Dim pageBMargin = section.Document.DefaultPageSetup.BottomMargin.Point
        ' On this page the top margin serves as pageHMargin; the combined page uses the left
        ' margin for the same value.
        Dim pageHMargin = section.Document.DefaultPageSetup.TopMargin.Point
        Dim pageHDist = section.Document.DefaultPageSetup.HeaderDistance.Point

        'Kopf - und Fußzeile implementieren
        CreateSingleReportHeaderFooter(section, rep)

        ' The chart height is 80% of the printable height. For example, a 595-point page with
        ' 70-point top and bottom margins gives (595 - 140) * 0.8 = 364 points.
        Dim chartHeight = (pageHeight - pageTMargin - pageBMargin) * 0.8
        ' Each value gets a share of the printable width, less the gap between the top margin and
        ' the header distance. With 842 points width, 70-point side margins, 3 values and a
        ' 35-point header distance this gives 702 / 3 - (70 - 35) = 199 points.
        Dim chartMargin = (pageWidth - pageLMargin - pageRMargin) / sumVals.Count - (pageHMargin - pageHDist)
        ' In combined mode the one chart takes the whole printable width instead of a share: 702 -
        ' 35 = 667 points in the example above.
        If _Options.CombinedMode Then chartMargin = (pageWidth - pageLMargin - pageRMargin) - (pageHMargin - pageHDist)

        'Die ZedGraph-Control erzeugen und basierend auf der Seitengröße rendern
        Dim zgcList As New List(Of ZedGraph.ZedGraphControl)


        ' Outside combined mode each visible value gets its own chart. Combined mode produces
        ' exactly one chart, so imgFiles later holds a single entry.
        If Not _Options.CombinedMode Then
            'einzeln rendern
            For Each singleVal In sumVals
                ' The arguments go in as (chartHeight, chartMargin). The callee uses the first as
                ' the pane width and the second as its height, and the image save and the table
                ' cell use the same order, so all three share one aspect ratio.
                Dim zgc = CreateSingleReportZedGraph(rep, singleVal, chartHeight, chartMargin)
                zgcList.Add(zgc)
            Next
        Else
            'rendern aller Graphen in einen gemeinsamen Graph
            Dim zgc = CreateSingleReportZedGraphCombined(rep, sumVals, chartHeight, chartMargin)
            zgcList.Add(zgc)
        End If


        ' Statistik-Fontsize in Base 20 skalieren
        Dim staTextHeight = 9
        ' The statistics text gets smaller as more values share the page. One or two values use 9
        ' points, three use 6, and four or more use 4; an empty list also keeps 9.
        If sumVals.Count = 3 Then
            staTextHeight = 6
        ElseIf sumVals.Count >= 4 Then
            staTextHeight = 4
        End If


        'Für jeden ZedGraph ein eigenes Tempbild erzeugen
        Dim imgFiles As New List(Of String)
        For Each zgc In zgcList
            ' Each chart is laid out again at four times the size and saved as a JPEG.
            ' SaveZedGraphToImage disposes the control, so the controls in zgcList must not be
            ' used after this loop.
            imgFiles.Add(SaveZedGraphToImage(chartHeight, chartMargin, zgc))
        Next


        'Key-Value-Table anlegen und mit Daten füllen
        Dim tab = section.AddTable()

        ' Grey borders on every cell. The column settings below then thicken or hide individual
        ' edges.
        tab.Borders.Visible = True
        tab.Borders.Color = MigraDocCore.DocumentObjectModel.Colors.Gray

        ' The table has four columns: 0 holds the value title and the chart image, 1 is a narrow
        ' spacer, 2 holds the statistic names and 3 their values.
        tab.AddColumn()
        tab.AddColumn()
        tab.AddColumn()
        tab.AddColumn()

        ' The chart column and the outer edges of the statistics block get 1.2-point lines. The
        ' 5-point spacer has no top or bottom border, so it reads as a gap between the chart and
        ' the figures.
        tab.Columns(0).Borders.Width = 1.2
        tab.Columns(1).Width = 5
        tab.Columns(1).Borders.Top.Visible = False
        tab.Columns(1).Borders.Bottom.Visible = False
        tab.Columns(2).Borders.Left.Width = 1.2
        tab.Columns(3).Borders.Right.Width = 1.2

        ' Appends one block of rows per value. A value without an image of its own, which in
        ' combined mode is every value but the first, gets an empty file name and therefore no
        ' picture.
        For valCounter As Integer = 0 To sumVals.Count - 1
            Dim imgFile As String = ""
            If imgFiles.Count > valCounter Then imgFile = imgFiles(valCounter)
            CreateSingleReportTable(tab, rep, sumVals(valCounter), imgFile, chartHeight, chartMargin, staTextHeight)
        Next

        If _Options.CombinedMode Then
            ' Merges the first cell down over every row of all blocks, so the single combined
            ' chart spans the whole table. For example, two blocks of 10 rows give MergeDown = 19.
            tab(0, 0).MergeDown = tab.Rows.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Adds a page of alarm statistics for one logger file when at least one value has limits to
    ''' check. The limits come from the file itself (UseOriginalLimits) or from the user's
    ''' LimitSettings. They are written into each ValueData and its AlarmStatistics are rebuilt
    ''' before the table is filled.
    ''' </summary>
    Private Sub AddSingleReportAlarmStatsPage(ByVal doc As Document, ByVal rep As SingleReport)

        'Gibts eine Werte mit Alarmgrenzen für die ein Alarm-Statistik Sinn macht?
        Dim sumVals = GetFilteredSummaryValueData(rep)

        Dim showAlarmStats As Boolean = False
        ' With original limits, a value counts only when both its low and its high limit are
        ' numbers. With LimitSettings, any setting with an active low or high side turns the page
        ' on, even a setting for a hidden or absent value.
        If _Options.UseOriginalLimits Then
            For Each sumVal In sumVals
                ' The non-short-circuit Or and And evaluate both sides on every pass; once the
                ' flag is true it stays true.
                showAlarmStats = showAlarmStats Or (Not Single.IsNaN(sumVal.AlarmLow) And Not Single.IsNaN(sumVal.AlarmHigh))
            Next
        Else
            For Each limitsetting In _Options.LimitSettings
                showAlarmStats = showAlarmStats Or (limitsetting.Value.LowActive Or limitsetting.Value.HighActive)
            Next
        End If

        'eine neue Seite anlegen
        If showAlarmStats Then

            'Alarmgrenzen vervollständigen und Alarmstatistik durchführen
            For Each singleVal In sumVals
                ' Both limits start as NaN, so a side with no original limit, no matching setting
                ' or an inactive setting stays NaN when it is written back below.
                Dim aLimits() As Single = {Single.NaN, Single.NaN}
                If _Options.UseOriginalLimits Then
                    aLimits(0) = singleVal.AlarmLow
                    aLimits(1) = singleVal.AlarmHigh
                ElseIf _Options.LimitSettings.ContainsKey(singleVal.ValueName.Trim) Then
                    Dim limSettings As LimitSetting = _Options.LimitSettings.Item(singleVal.ValueName.Trim)
                    If limSettings.LowActive Then aLimits(0) = limSettings.LowValue
                    If limSettings.HighActive Then aLimits(1) = limSettings.HighValue
                End If
                ' These assignments change the shared ValueData. Anything that reads AlarmLow or
                ' AlarmHigh later sees the limits chosen here, not the file's original ones.
                singleVal.AlarmLow = aLimits(0)
                singleVal.AlarmHigh = aLimits(1)

                'Alarmstatistik löschen und neu erzeugen
                singleVal.AlarmStatistics = Nothing
                ' The old statistics object is dropped first, and the statistics are then
                ' calculated again from the limits just written.
                singleVal.CalculateAlarmStatistics()

            Next


            'neue Seite anlegen
            Dim section As Section = doc.AddSection()

            'Abmessunden der Seite holen
            Dim pageWidth = section.Document.DefaultPageSetup.PageWidth.Point
            Dim pageLMargin = section.Document.DefaultPageSetup.LeftMargin.Point
            Dim pageRMargin = section.Document.DefaultPageSetup.RightMargin.Point
            Dim pageHeight = section.Document.DefaultPageSetup.PageHeight.Point
            Dim pageTMargin = section.Document.DefaultPageSetup.TopMargin.Point
            Dim pageBMargin = section.Document.DefaultPageSetup.BottomMargin.Point

            ' This is the usable height between the top and bottom margins. It is divided among
            ' the columns below, so the table's total width equals this height.
            Dim cntHeight As Double = pageHeight - pageTMargin - pageBMargin

            'Key-Value-Table anlegen und mit Daten füllen
            Dim tab = section.AddTable()

            tab.Borders.Visible = True
            tab.Borders.Color = MigraDocCore.DocumentObjectModel.Colors.Gray

            ' Two columns per value, one for the label and one for the figure. For example, 455
            ' points and 3 values give 455 / 6, about 75.8 points per column.
            Dim colWidth As Double = cntHeight / (sumVals.Count * 2)

            For i As Integer = 0 To 2 * sumVals.Count - 1
                tab.AddColumn(colWidth)
            Next

            ' Rows 0 and 1 are heading rows, which are repeated on each page the table continues
            ' onto. Row 0 holds the title across all columns; row 1 holds each value name across
            ' its label and figure columns.
            tab.AddRow()
            tab.Rows.Item(0).HeadingFormat = True
            tab(0, 0).AddParagraph().AddFormattedText(GetAlarmStatTitleText(), TextFormat.Bold)
            tab(0, 0).MergeRight = tab.Columns.Count - 1
            tab(0, 0).Format.Alignment = ParagraphAlignment.Center
            tab.AddRow()
            tab.Rows.Item(1).HeadingFormat = True


            For i As Integer = 0 To sumVals.Count - 1
                tab(1, i * 2).AddParagraph(sumVals(i).ValueName)
                tab(1, i * 2).MergeRight = 1
            Next

            ' The number of rows follows the value with the most alarms, so every value's alarm
            ' list fits.
            Dim maxAlarms As Integer = 0
            For i As Integer = 0 To sumVals.Count - 1
                'maximal anzahl alarme rausfinden
                maxAlarms = Math.Max(maxAlarms, sumVals(i).AlarmStatistics.AlarmCount)
            Next

            ' Seven fixed rows (2 to 8) hold the count, the minimum and maximum value, and the
            ' minimum, maximum, total and average duration. Alarm entries start at row 9. With at
            ' most 3 alarms there are 2 + 3 + 7 = 12 rows, and the alarms use rows 9 to 11.
            maxAlarms += 7

            ' Values with fewer alarms than the maximum leave their lower cells empty.
            For i As Integer = 0 To maxAlarms - 1
                tab.AddRow()
            Next

            For i As Integer = 0 To sumVals.Count - 1
                Dim alStats = sumVals(i).AlarmStatistics
                tab(2, i * 2).AddParagraph(GetAlarmStatCountText())
                tab(2, i * 2 + 1).AddParagraph(alStats.AlarmCount)
                tab(3, i * 2).AddParagraph(GetAlarmStatMinValueText())
                ' A NaN minimum alarm value prints '-'. Otherwise the number is followed by the
                ' unit taken from the brackets in the value name.
                tab(3, i * 2 + 1).AddParagraph(If(Single.IsNaN(alStats.MinAlarm), "-", String.Format("{0}{1}", alStats.MinAlarm, GetUnit(sumVals(i).ValueName))))
                tab(4, i * 2).AddParagraph(GetAlarmStatMaxValueText())
                tab(4, i * 2 + 1).AddParagraph(If(Single.IsNaN(alStats.MaxAlarm), "-", String.Format("{0}{1}", alStats.MaxAlarm, GetUnit(sumVals(i).ValueName))))
                tab(5, i * 2).AddParagraph(GetAlarmStatMinDurText())
                ' A zero duration prints '-', so a duration of exactly zero ticks looks the same
                ' as no alarm at all. The same rule applies to the next three durations.
                tab(5, i * 2 + 1).AddParagraph(If(alStats.MinDuration.Ticks = 0, "-", alStats.MinDuration.ToString))
                tab(6, i * 2).AddParagraph(GetAlarmStatMaxDurText())
                tab(6, i * 2 + 1).AddParagraph(If(alStats.MaxDuration.Ticks = 0, "-", alStats.MaxDuration.ToString))
                tab(7, i * 2).AddParagraph(GetAlarmStatTotDurText())
                tab(7, i * 2 + 1).AddParagraph(If(alStats.TotalDuration.Ticks = 0, "-", alStats.TotalDuration.ToString))
                tab(8, i * 2).AddParagraph(GetAlarmStatAvgDurText())
                tab(8, i * 2 + 1).AddParagraph(If(alStats.AvgDuration.Ticks = 0, "-", alStats.AvgDuration.ToString))
                For a As Integer = 0 To alStats.Alarms.Count - 1
                    Dim alEntry = alStats.Alarms(a)
                    ' The left cell shows the alarm word with its 1-based number, then the start
                    ' label and the start time, each on its own line.
                    tab(9 + a, i * 2).AddParagraph(String.Format("{0} {1}{4}{2}:{4}{3}", GetAlarmStatAlarmText(), a + 1, GetAlarmStatStartText(), alEntry.StartTime, Environment.NewLine))
                    ' The right cell starts with a line break so that its duration label lines up
                    ' with the start label beside it. The duration shown is end time minus start
                    ' time.
                    tab(9 + a, i * 2 + 1).AddParagraph(String.Format("{3}{0}:{3}{2}", GetAlarmStatDurationText(), a + 1, alEntry.EndTime - alEntry.StartTime, Environment.NewLine))
                Next

            Next


        End If
    End Sub

#Region "Header and Footer"
    ''' <summary>
    ''' Builds the page header and footer as two-column tables. The header holds the title and a
    ''' file/device/serial line beside an optional custom logo; the footer holds a status line
    ''' beside the built-in logo. The column widths are derived from the usable page height.
    ''' </summary>
    Private Sub CreateSingleReportHeaderFooter(ByVal sec As Section, ByVal rep As SingleReport)

        'Berechnung der Seiten - und Kopfmaße
        Dim pageHeight = sec.Document.DefaultPageSetup.PageHeight.Point - sec.Document.DefaultPageSetup.TopMargin.Point - sec.Document.DefaultPageSetup.BottomMargin.Point
        ' Widens the base by 0.5%: a usable height of 455 points becomes about 457.3.
        pageHeight *= 1.005

        ' The logo column gets 20% of the base, about 91.5 points in the example, and the text
        ' column gets the remaining 80%, about 365.8.
        Dim pageHeader As Double = 0.2 * pageHeight
        ' This is the space between the left margin and the header distance; it caps the logo
        ' height.
        Dim pageLDist As Double = sec.Document.DefaultPageSetup.LeftMargin.Point - sec.Document.DefaultPageSetup.HeaderDistance.Point

        ' Device name and serial are read from the file's header lines. Entries that are missing
        ' stay Nothing, and String.Format prints them as empty text.
        Dim myheaderInfo = GetHeaderInfo(rep.HeaderLines)

        'Kopfzeile anlegen
        Dim headerTab = sec.Headers.Primary.AddTable()
        headerTab.AddColumn()
        headerTab.AddColumn()
        headerTab.AddRow()
        headerTab.AddRow()
        ' The logo cell spans both header rows, so the title in row 0 and the file line in row 1
        ' both sit beside it.
        headerTab(0, 1).MergeDown = 1

        headerTab.Columns(0).Width = pageHeight - pageHeader
        headerTab.Columns(1).Width = pageHeader

        headerTab(0, 0).AddParagraph().AddFormattedText(_Options.Title, TextFormat.NotBold).Font.Size = 12.5

        ' One line with the file name, the device name and the serial, each after its localized
        ' label, separated by slashes.
        Dim headerString As String = String.Format("{0}:  {1} / {2}: {3} / {4}: {5}", GetTitleFileNameText(), rep.FileName, GetTitleDeviceText(), myheaderInfo.DeviceName, GetTitleSerialText(), myheaderInfo.DeviceSerialNr)


        headerTab(1, 0).AddParagraph(headerString)

        'Custom Logo vorhanden?
        If _Options.UseCustomLogo AndAlso System.IO.File.Exists(_Options.CustomLogoPath) Then
            ' Any failure while reading or placing the custom logo is swallowed and leaves the
            ' logo cell empty; the rest of the header is still built.
            Try
                ' The picture is opened only to read its pixel size and is disposed right away.
                ' MigraDoc loads the file again by path below.
                Dim customLogo As Drawing.Image = Drawing.Image.FromFile(_Options.CustomLogoPath)
                Dim customWidth As Integer = customLogo.Width
                Dim customHeight As Integer = customLogo.Height
                ' Width over height as a Double: a 400 x 100 pixel image gives 4.
                Dim customRatio = customWidth / customHeight
                customLogo.Dispose()


                ' Aspect ratio of the logo box: 91.5 / 35, about 2.61, in the running example.
                Dim maxRatio = pageHeader / pageLDist
                Dim wZelle As Double = 0.0
                Dim hZelle As Double = 0.0

                ' An image wider than the box is fitted to the box width, and a narrower one to
                ' its height. With ratio 4 against 2.61 the result is 91.5 wide and 91.5 / 4,
                ' about 22.9, high; a square image instead gets 35 x 35.
                If customRatio >= maxRatio Then
                    wZelle = pageHeader
                    hZelle = pageHeader / customRatio
                Else
                    hZelle = pageLDist
                    wZelle = pageLDist * customRatio
                End If


                'und später auch gleich mal einfügen...
                Dim custLogoImage = headerTab(0, 1).AddParagraph().AddImage(ReportImage.FromFile(_Options.CustomLogoPath))
                headerTab(0, 1).Format.Alignment = ParagraphAlignment.Center
                headerTab(0, 1).VerticalAlignment = VerticalAlignment.Center
                ' Both sides are scaled to 95%, which leaves slack inside the computed box: 91.5 x
                ' 22.9 becomes about 86.9 x 21.7.
                custLogoImage.Width = wZelle * 0.95
                custLogoImage.Height = hZelle * 0.95

            Catch ex As Exception

            End Try
        End If

        'Seitenfuß anlegen
        Dim footerTab = sec.Footers.Primary.AddTable()
        footerTab.AddColumn()
        footerTab.AddColumn()
        footerTab.AddRow()
        ' The footer uses the same column widths as the header, so the two logo cells line up.
        footerTab.Columns(0).Width = pageHeight - pageHeader
        footerTab.Columns(1).Width = pageHeader

        ' Footer pieces in order: a fixed tag, the version text, the validation marker when the
        ' validation flag is set, the user name unless it is empty, 'autorun' or equal to the text
        ' read from the language file, and finally the report ID time stamp.
        Dim footerStrings As New List(Of String)
        footerStrings.Add("HW4")
        footerStrings.Add(GetFooterVersionText())

        If Var.HW4IsValidated Then footerStrings.Add(GetFooterValidatedText())
        If Not String.IsNullOrEmpty(Var.sMeName) _
        AndAlso Not Var.sMeName.Equals("autorun") _
        AndAlso Not Var.sMeName.Equals(Var.INI.ReadLanguageFile("[Event.Messages]", "000265")) Then
            footerStrings.Add(GetFooterUserText())
        End If
        footerStrings.Add(String.Format("(ID: {0:yyyyMMdd-HHmmmss})", _Options.ID_TimeStamp))

        ' All pieces are joined with a comma and a space on a single line.
        Dim footerString As String = String.Join(", ", footerStrings.ToArray)

        footerTab(0, 0).AddParagraph(footerString)
        footerTab(0, 0).VerticalAlignment = VerticalAlignment.Center

        'Logo laden bzw. aus Ressourcen extrahieren
        Dim logoFile = System.IO.Path.Combine(System.IO.Path.GetTempPath, "ragrmslogo.jpg")
        ' The built-in logo is written from the resources to the temp folder only when the file is
        ' not there yet, so later reports reuse the file already written.
        If Not System.IO.File.Exists(logoFile) Then My.Resources.Logo_sollenia_m_solutions.Save(logoFile)
        ' The footer logo is fitted the same way as the custom logo. Any failure leaves the footer
        ' logo cell empty without stopping the report.
        Try

            Dim roLogo As Drawing.Image = Drawing.Image.FromFile(logoFile)
            Dim rowidth As Integer = roLogo.Width
            Dim roheight As Integer = roLogo.Height
            Dim roratio = rowidth / roheight
            roLogo.Dispose()


            Dim currMaxRatio = pageHeader / pageLDist
            Dim wzelle As Double = 0.0
            Dim hzelle As Double = 0.0

            If roratio >= currMaxRatio Then
                wzelle = pageHeader
                hzelle = pageHeader / roratio
            Else
                hzelle = pageLDist
                wzelle = pageLDist * roratio
            End If


            'und später auch gleich mal einfügen...
            Dim footerLogoImage = footerTab(0, 1).AddParagraph().AddImage(ReportImage.FromFile(logoFile))
            footerTab(0, 1).Format.Alignment = ParagraphAlignment.Center
            footerTab(0, 1).VerticalAlignment = VerticalAlignment.Center
            footerLogoImage.Width = wzelle * 0.95
            footerLogoImage.Height = hzelle * 0.95

        Catch ex As Exception

        End Try


    End Sub
#End Region

    ''' <summary>
    ''' Builds the chart for one value series. The steps run in a fixed order: add the curve, choose
    ''' a date axis format from the time span, clamp the x range to the first and last point, then
    ''' add limit bars, labels and the roller marker. Each later step reads the scale that the
    ''' earlier steps settled.
    ''' </summary>
    Private Function CreateSingleReportZedGraph(ByVal rep As SingleReport, ByVal valDat As ValueData, ByVal chartWidth As Double, ByVal chartHeight As Double) As ZedGraph.ZedGraphControl

        Dim zedGraphControl = New ZedGraph.ZedGraphControl

        'mit Größe definieren
        Using grfx = zedGraphControl.CreateGraphics()
            ' The pane is laid out at four times the given size, 4 × chartWidth by 4 ×
            ' chartHeight; SaveZedGraphToImage uses the same factor again when it writes the
            ' image.
            zedGraphControl.MasterPane.ReSize(grfx, New Drawing.RectangleF(0, 0, chartWidth * 4, chartHeight * 4))
        End Using
        zedGraphControl.RestoreScale(zedGraphControl.GraphPane)


        'Punkte für Command erzeugen
        Dim pointsL As New ZedGraph.PointPairList

        For Each timeval In valDat.Data
            ' X is the time stamp as an OLE automation date, counted in days with the time of day
            ' as the fraction; Y is the measured value.
            pointsL.Add(timeval.TimeStamp.ToOADate, timeval.Value)
        Next


        ' Kurve hinzufügen
        Dim num = Array.IndexOf(rep.SummaryValueData, valDat)
        ' The colour follows the series' position in the unfiltered SummaryValueData, so hiding
        ' other values does not change it.
        Dim curveColor As Drawing.Color = ChartColors(num Mod ChartColors.Length)
        With zedGraphControl.GraphPane.AddCurve(valDat.ValueName, pointsL, curveColor, ZedGraph.SymbolType.None).Line
            .Width = 5
        End With

        'Fonts vergrößern
        zedGraphControl.GraphPane.IsFontsScaled = False
        ' Automatic font scaling is turned off, so the doubled sizes set here are used exactly as
        ' given on the enlarged pane.
        With zedGraphControl.GraphPane.XAxis.Scale.FontSpec
            .Size = .Size * 2
        End With
        With zedGraphControl.GraphPane.YAxis.Scale.FontSpec
            .Size = .Size * 2
        End With
        With zedGraphControl.GraphPane.Legend.FontSpec
            .Size = .Size * 2
        End With


        '' Eigenschaften des Diagramms festlegen
        With zedGraphControl.GraphPane

            'oberen und unteren Rand anpassen, wenn keine Legende
            If Not _Options.ShowLegend Then .Margin.Top = 20

            ' Diagonal gradient from white to light grey at 45 degrees behind the chart.
            .Fill = New ZedGraph.Fill(Drawing.Color.White, Drawing.Color.LightGray, 45.0F)
            .Border.IsVisible = False
            ' The legend stays hidden on a single-series chart; the table prints the value name
            ' above the image instead.
            .Legend.IsVisible = False
            .Title.IsVisible = False

            .XAxis.MajorGrid.IsVisible = True
            ' A date axis, so the format strings and date units below apply to the OLE date X
            ' values.
            .XAxis.Type = ZedGraph.AxisType.Date
            .XAxis.Title.IsVisible = False

            .YAxis.MajorGrid.IsVisible = True
            .YAxis.Title.IsVisible = False

            ' Resets the axes to automatic scaling before the format and span adjustments below.
            zedGraphControl.RestoreScale(zedGraphControl.GraphPane)

            ' second X-Axis -> no Format.Auto, damit die Skalierungen stimmen
            If valDat.Data.Count > 0 Then
                .X2Axis.Scale.FormatAuto = False
                ' The span in days between the first and the last sample. Only the two ends are
                ' read, so the samples must be in time order.
                Dim timeDiff = valDat.Data(valDat.Data.Count - 1).TimeStamp.ToOADate - valDat.Data(0).TimeStamp.ToOADate

                ' The floor of an OLE date is its calendar day, so equal floors mean the first and
                ' last sample fall on the same day.
                Dim minDate = Math.Floor(valDat.Data(0).TimeStamp.ToOADate)
                Dim maxDate = Math.Floor(valDat.Data(valDat.Data.Count - 1).TimeStamp.ToOADate)
                ' 1/72 of a day is 20 minutes. Shorter spans get long time labels with one-minute
                ' major and 10-second minor ticks. A longer span within one day gets short time
                ' labels every hour, a span under 20 days gets date and time, and longer spans get
                ' the date only. For example, 08:00 to 17:00 on one day gives hourly ticks.
                If timeDiff < (1 / 72) Then
                    'Spanne kleiner 20 Minuten -> Sekunden-Format
                    .XAxis.Scale.Format = "T" 'd = HH:mm:ss
                    .XAxis.Scale.MajorUnit = ZedGraph.DateUnit.Minute
                    .XAxis.Scale.MajorStep = 1
                    .XAxis.Scale.MinorUnit = ZedGraph.DateUnit.Second
                    .XAxis.Scale.MinorStep = 10
                ElseIf minDate = maxDate Then
                    .XAxis.Scale.Format = "t"
                    .XAxis.Scale.MajorUnit = ZedGraph.DateUnit.Hour
                    .XAxis.Scale.MajorStep = 1
                    .XAxis.Scale.MinorUnit = ZedGraph.DateUnit.Minute
                    .XAxis.Scale.MinorStep = 5
                ElseIf timeDiff < 20 Then
                    .XAxis.Scale.Format = "G" 'd = dd.MM.yyyy HH:mm:ss
                Else
                    .XAxis.Scale.Format = "d" 'd = dd.MM.yyyy
                End If
            End If
        End With


        ' Computes the automatic scale from the curve data. The x clamp, the limit bars and the
        ' label positions below all read the scale it produces.
        zedGraphControl.GraphPane.AxisChange()

        'Auf die ersten und letzen Punkte zoomen
        If pointsL.Count >= 2 Then
            'Ersten und letzten Wert holen und verwenden
            zedGraphControl.GraphPane.XAxis.Scale.Min = pointsL(0).X
            ' With at least two points, the x axis is set to exactly the first and last sample
            ' instead of rounded tick values. With fewer points the automatic range stays.
            zedGraphControl.GraphPane.XAxis.Scale.Max = pointsL(pointsL.Count - 1).X
        End If

        'Alarmgrenzen anzeigen?
        If _Options.UseOriginalLimits Then
            'Anzeigen, von denen die Alarmgrenzen bekannt sind
            If Not Single.IsNaN(valDat.AlarmLow) And Not Single.IsNaN(valDat.AlarmHigh) Then
                ' Original limits are drawn only as a pair; a series with just one limit gets no
                ' bar at all.
                AddLowerLimitBar(zedGraphControl, valDat.AlarmLow)
                AddUpperLimitBar(zedGraphControl, valDat.AlarmHigh)
            End If
        Else
            ' User settings can draw either side on its own. The key is the trimmed value name.
            If _Options.LimitSettings.ContainsKey(valDat.ValueName.Trim) Then
                Dim setting As LimitSetting = _Options.LimitSettings.Item(valDat.ValueName.Trim)
                If setting.LowActive Then
                    AddLowerLimitBar(zedGraphControl, setting.LowValue)
                End If
                If setting.HighActive Then
                    AddUpperLimitBar(zedGraphControl, setting.HighValue)
                End If
            End If
        End If

        'Labels
        If _Options.ShowLabels AndAlso rep.Labels IsNot Nothing AndAlso rep.Labels.Count > 0 Then

            'Wertebereich auf akt. Achsen abrufen
            Dim currXWidth = zedGraphControl.GraphPane.XAxis.Scale.Max - zedGraphControl.GraphPane.XAxis.Scale.Min
            ' The axis spans are used to turn label positions in axis units into fractions of the
            ' chart.
            Dim currYHeight = zedGraphControl.GraphPane.YAxis.Scale.Max - zedGraphControl.GraphPane.YAxis.Scale.Min

            'Für die Pfeile die XY-Pixelbreite und -höhe bestimmen
            Dim chartRec = zedGraphControl.GraphPane.Chart.Rect
            ' The arrow length is 5% of the chart height in pixels, expressed once as a fraction
            ' of the width and once as a fraction of the height, so it has the same pixel length
            ' in both directions. A 1000 x 400 pixel chart gives 20 pixels, which is 0.02 of the
            ' width and 0.05 of the height.
            Dim fleche = 0.05 * chartRec.Height
            Dim axisPixWidth = fleche / chartRec.Width
            Dim axisPixHeight = fleche / chartRec.Height

            'FontHeight skalieren
            Dim currIndex = Array.IndexOf(rep.SummaryValueData, valDat)
            ' The label font grows with the number of series in the file: 3 series give 30 points.
            Dim cFontHeight = rep.SummaryValueData.Length * 10

            'Labels aus dem Report dem ValueData zuordnen
            For Each myLabel In rep.Labels
                ' A label whose Index equals this series' position in the unfiltered list is drawn
                ' with an arrow pointing at its XPos and YPos.
                If myLabel.Index = currIndex Then

                    'Relative Koordinaten
                    Dim xPos = (myLabel.XPos.ToOADate - zedGraphControl.GraphPane.XAxis.Scale.Min) / currXWidth
                    ' A range from 100 to 110 days puts a label at 102.5 at x = 0.25. Chart
                    ' fractions count y from the top, hence one minus the fraction of the y range.
                    Dim yPos = 1 - (myLabel.YPos - zedGraphControl.GraphPane.YAxis.Scale.Min) / currYHeight

                    'Label erzeugen
                    Dim label As New ZedGraph.TextObj(myLabel.Text, 0, 0, ZedGraph.CoordType.ChartFraction)
                    label.FontSpec.Fill.Color = Drawing.Color.LightYellow
                    label.FontSpec.Size = CSng(cFontHeight)


                    'Pfeil erzeugen
                    Dim beam As New ZedGraph.LineObj(0, 0, 0, 0)
                    beam.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
                    beam.Line.Width = 2.5

                    ' Codes 0 to 7 move the label one arrow length from the point in eight
                    ' directions, and the arrow runs from the point to the label's anchor; the
                    ' alignment keeps the text on the far side. Codes 8 and 9 leave the label on
                    ' the point and hide the arrow. Any other code leaves it on the point with a
                    ' zero-length arrow.
                    Select Case myLabel.Orientation
                        Case 0 'unten
                            label.Location.AlignH = ZedGraph.AlignH.Center
                            label.Location.AlignV = ZedGraph.AlignV.Bottom
                            beam.Location.X = xPos
                            beam.Location.Y = yPos - axisPixHeight
                            beam.Location.Width = 0
                            beam.Location.Height = axisPixHeight
                            yPos -= axisPixHeight

                        Case 1 'unten links
                            label.Location.AlignH = ZedGraph.AlignH.Left
                            label.Location.AlignV = ZedGraph.AlignV.Bottom
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = axisPixWidth
                            beam.Location.Height = -axisPixHeight
                            yPos -= axisPixHeight
                            xPos += axisPixWidth

                        Case 2 'links
                            label.Location.AlignH = ZedGraph.AlignH.Left
                            label.Location.AlignV = ZedGraph.AlignV.Center
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = axisPixWidth
                            beam.Location.Height = 0
                            xPos += axisPixWidth

                        Case 3 'oben links
                            label.Location.AlignH = ZedGraph.AlignH.Left
                            label.Location.AlignV = ZedGraph.AlignV.Top
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = axisPixWidth
                            beam.Location.Height = axisPixHeight
                            yPos += axisPixHeight
                            xPos += axisPixWidth

                        Case 4 'oben
                            label.Location.AlignH = ZedGraph.AlignH.Center
                            label.Location.AlignV = ZedGraph.AlignV.Top
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = 0
                            beam.Location.Height = axisPixHeight
                            yPos += axisPixHeight

                        Case 5 'oben rechts
                            label.Location.AlignH = ZedGraph.AlignH.Right
                            label.Location.AlignV = ZedGraph.AlignV.Top
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = -axisPixWidth
                            beam.Location.Height = axisPixHeight
                            yPos += axisPixHeight
                            xPos -= axisPixWidth

                        Case 6 'rechts
                            label.Location.AlignH = ZedGraph.AlignH.Right
                            label.Location.AlignV = ZedGraph.AlignV.Center
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = -axisPixWidth
                            beam.Location.Height = 0
                            xPos -= axisPixWidth

                        Case 7 'unten rechts
                            label.Location.AlignH = ZedGraph.AlignH.Right
                            label.Location.AlignV = ZedGraph.AlignV.Bottom
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = -axisPixWidth
                            beam.Location.Height = -axisPixHeight
                            yPos -= axisPixHeight
                            xPos -= axisPixWidth

                        Case 8, 9 'Pfeil unsichtbar
                            beam.IsVisible = False
                    End Select

                    ' The label is placed at the shifted position, at the far end of the arrow.
                    label.Location.X = xPos
                    label.Location.Y = yPos
                    zedGraphControl.GraphPane.GraphObjList.Add(beam)
                    zedGraphControl.GraphPane.GraphObjList.Add(label)

                ElseIf myLabel.Index = -1 * currIndex - 1 Then

                    'Label erzeugen und direkt an die absoluten Koordinaten übertragen
                    Dim label As New ZedGraph.TextObj(myLabel.Text, myLabel.XPos.ToOADate, myLabel.YPos)
                    ' Negative indices encode free labels as -(position + 1): series 0 uses -1 and
                    ' series 2 uses -3. These labels have no arrow.
                    label.FontSpec.Fill.Color = Drawing.Color.LightYellow
                    label.FontSpec.Size = CSng(cFontHeight)

                    ' The coordinates stay in axis units, so the label sits at its data position
                    ' with its lower left corner there.
                    label.Location.CoordinateFrame = ZedGraph.CoordType.AxisXYScale
                    label.Location.AlignH = ZedGraph.AlignH.Left
                    label.Location.AlignV = ZedGraph.AlignV.Bottom
                    zedGraphControl.GraphPane.GraphObjList.Add(label)
                End If
            Next


        End If

        'Monitor?
        If (_Options.ShowRoller And Not _Options.RollerPos = Nothing) Then
            ' The roller is drawn only when enabled and RollerPos differs from the default
            ' DateTime, which is what the comparison with Nothing tests.
            Dim currXWidth = zedGraphControl.GraphPane.XAxis.Scale.Max - zedGraphControl.GraphPane.XAxis.Scale.Min
            Dim currYHeight = zedGraphControl.GraphPane.YAxis.Scale.Max - zedGraphControl.GraphPane.YAxis.Scale.Min

            'Für die Pfeile die XY-Pixelbreite und -höhe bestimmen
            Dim chartRec = zedGraphControl.GraphPane.Chart.Rect
            Dim fleche = 0.05 * chartRec.Height
            Dim axisPixWidth = fleche / chartRec.Width
            Dim axisPixHeight = fleche / chartRec.Height

            'FontHeight skalieren
            Dim cFontHeight = rep.SummaryValueData.Length * 10


            'Alle Elemente oben
            Dim line As New ZedGraph.LineObj(0, 0, 0, 0)
            ' X is in axis units and Y in chart fractions. Starting at 0 with height 1, the line
            ' covers the full chart height at the roller time.
            line.Location.CoordinateFrame = ZedGraph.CoordType.XScaleYChartFraction
            line.Location.AlignH = ZedGraph.AlignH.Center
            line.Line.Width = 2.5
            line.Location.X = _Options.RollerPos.ToOADate
            line.Location.Y = 0
            line.Location.Height = 1
            zedGraphControl.GraphPane.GraphObjList.Add(line)

            ' A label with the roller time in the general date/time format, one arrow length below
            ' the top of the chart.
            Dim rollerLabel As New ZedGraph.TextObj(String.Format("{0:G}", _Options.RollerPos), 0, 0)
            rollerLabel.FontSpec.Fill.Color = Drawing.Color.LightYellow
            rollerLabel.FontSpec.Size = CSng(cFontHeight)
            rollerLabel.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
            rollerLabel.Location.AlignV = ZedGraph.AlignV.Bottom
            rollerLabel.Location.Y = 1 - axisPixHeight
            Dim rollerPos As Double
            Dim rollerLine As New ZedGraph.LineObj(0, 0, 0, 0)
            rollerLine.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
            rollerLine.Line.Width = 2.5
            rollerLine.Location.Height = -axisPixHeight
            rollerLine.Location.Y = 1
            ' The roller time as a fraction of the x range. A time outside the range gives a value
            ' below 0 or above 1.
            rollerPos = (_Options.RollerPos.ToOADate - zedGraphControl.GraphPane.XAxis.Scale.Min) / currXWidth
            rollerLine.Location.X = rollerPos

            ' In the left half of the chart, the label and its short leader line go to the right
            ' of the roller; in the right half they go to the left. For example, 0.3 puts the
            ' label at 0.3 plus one arrow width.
            If rollerPos <= 0.5 Then
                rollerLabel.Location.AlignH = ZedGraph.AlignH.Left
                rollerLabel.Location.X = rollerPos + axisPixWidth
                rollerLine.Location.Width = axisPixWidth
            Else
                rollerLabel.Location.AlignH = ZedGraph.AlignH.Right
                rollerLabel.Location.X = rollerPos - axisPixWidth
                rollerLine.Location.Width = -axisPixWidth
            End If

            zedGraphControl.GraphPane.GraphObjList.Add(rollerLabel)
            zedGraphControl.GraphPane.GraphObjList.Add(rollerLine)


            'Alle Werteelemente oben
            Dim currDiff As Double = Double.MaxValue
            Dim currValue As Single = Single.NaN
            ' Finds the nearest sample by time with a linear scan. Of two equally close points the
            ' first is kept, and the scan stops early on an exact match.
            For Each myPoint In valDat.Data
                Dim myDiff As Double = Math.Abs(myPoint.TimeStamp.ToOADate - _Options.RollerPos.ToOADate)
                If myDiff < currDiff Then
                    currDiff = myDiff
                    currValue = myPoint.Value
                End If
                If myDiff = 0 Then Exit For
            Next

            ' A series without samples leaves NaN, and then no value label is drawn.
            If Not Single.IsNaN(currValue) Then
                'es wurde ein Wert gefunden
                Dim yValuePos = 1 - (currValue - zedGraphControl.GraphPane.YAxis.Scale.Min) / currYHeight

                ' The value label includes the unit and sits one arrow length above the sample's
                ' height on the roller line.
                rollerLabel = New ZedGraph.TextObj(String.Format("{0}{1}", currValue, GetUnit(valDat.ValueName)), 0, 0)
                rollerLabel.FontSpec.Fill.Color = Drawing.Color.LightYellow
                rollerLabel.FontSpec.Size = CSng(cFontHeight)
                rollerLabel.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
                rollerLabel.Location.AlignV = ZedGraph.AlignV.Bottom
                rollerLabel.Location.Y = yValuePos - axisPixHeight
                rollerLine = New ZedGraph.LineObj(0, 0, 0, 0)
                rollerLine.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
                rollerLine.Line.Width = 2.5
                rollerLine.Location.Height = -axisPixHeight
                rollerLine.Location.X = rollerPos
                rollerLine.Location.Y = yValuePos


                If rollerPos <= 0.5 Then
                    rollerLabel.Location.AlignH = ZedGraph.AlignH.Left
                    rollerLabel.Location.X = rollerPos + axisPixWidth
                    rollerLine.Location.Width = axisPixWidth
                Else
                    rollerLabel.Location.AlignH = ZedGraph.AlignH.Right
                    rollerLabel.Location.X = rollerPos - axisPixWidth
                    rollerLine.Location.Width = -axisPixWidth
                End If

                zedGraphControl.GraphPane.GraphObjList.Add(rollerLabel)
                zedGraphControl.GraphPane.GraphObjList.Add(rollerLine)
            End If


        End If


        Return zedGraphControl

    End Function

    ''' <summary>
    ''' Works like CreateSingleReportZedGraph, but puts every given series into one pane with a
    ''' legend and takes the time range from all of them. Limit bars are drawn only when every
    ''' relevant series agrees on the same limit.
    ''' </summary>
    Private Function CreateSingleReportZedGraphCombined(ByVal rep As SingleReport, ByVal valData As List(Of ValueData), ByVal chartWidth As Double, ByVal chartHeight As Double) As ZedGraph.ZedGraphControl

        Dim zedGraphControl = New ZedGraph.ZedGraphControl

        'mit Größe definieren
        Using grfx = zedGraphControl.CreateGraphics()
            zedGraphControl.MasterPane.ReSize(grfx, New Drawing.RectangleF(0, 0, chartWidth * 4, chartHeight * 4))
        End Using
        zedGraphControl.RestoreScale(zedGraphControl.GraphPane)


        'Punkte für Command erzeugen
        Dim minTime As DateTime = DateTime.MaxValue
        ' Min and max start at the opposite extremes, so the first sample replaces both. If no
        ' series has data they stay unchanged, and the axis format and the x clamp are both
        ' skipped.
        Dim maxTime As DateTime = DateTime.MinValue

        For Each valDat In valData
            Dim pointsL As New ZedGraph.PointPairList

            For Each timeval In valDat.Data
                pointsL.Add(timeval.TimeStamp.ToOADate, timeval.Value)

                'neue min/max-Zeitwerte bereitstellen
                If timeval.TimeStamp < minTime Then minTime = timeval.TimeStamp
                If timeval.TimeStamp > maxTime Then maxTime = timeval.TimeStamp
            Next


            ' Kurve hinzufügen
            Dim num = Array.IndexOf(rep.SummaryValueData, valDat)
            ' The colour comes from the position in the unfiltered SummaryValueData, so a series
            ' has the same colour here as in its own chart.
            Dim curveColor As Drawing.Color = ChartColors(num Mod ChartColors.Length)
            With zedGraphControl.GraphPane.AddCurve(valDat.ValueName, pointsL, curveColor, ZedGraph.SymbolType.None).Line
                .Width = 5
            End With
        Next

        'Fonts vergrößern
        zedGraphControl.GraphPane.IsFontsScaled = False
        With zedGraphControl.GraphPane.XAxis.Scale.FontSpec
            .Size = .Size * 2
        End With
        With zedGraphControl.GraphPane.YAxis.Scale.FontSpec
            .Size = .Size * 2
        End With
        With zedGraphControl.GraphPane.Legend.FontSpec
            .Size = .Size * 2
        End With


        '' Eigenschaften des Diagramms festlegen
        With zedGraphControl.GraphPane
            .Fill = New ZedGraph.Fill(Drawing.Color.White, Drawing.Color.LightGray, 45.0F)
            .Border.IsVisible = False
            ' The legend is always shown here, since it is the only place the series are named.
            .Legend.IsVisible = True
            .Title.IsVisible = False

            .XAxis.MajorGrid.IsVisible = True
            .XAxis.Type = ZedGraph.AxisType.Date
            .XAxis.Title.IsVisible = False

            .YAxis.MajorGrid.IsVisible = True
            .YAxis.Title.IsVisible = False


            ' Resets the axes to automatic before the adjustments below.
            zedGraphControl.RestoreScale(zedGraphControl.GraphPane)

            ' second X-Axis -> no Format.Auto, damit die Skalierungen stimmen
            If Not minTime = DateTime.MaxValue And Not maxTime = DateTime.MinValue Then
                .X2Axis.Scale.FormatAuto = False
                ' The span runs from the earliest to the latest sample of all series. The
                ' thresholds are the same as in the single chart: under 20 minutes, within one
                ' calendar day, under 20 days, or longer.
                Dim timeDiff = maxTime.ToOADate - minTime.ToOADate

                Dim minDate = Math.Floor(minTime.ToOADate)
                Dim maxDate = Math.Floor(maxTime.ToOADate)
                If timeDiff < (1 / 72) Then
                    'Spanne kleiner 20 Minuten -> Sekunden-Format
                    .XAxis.Scale.Format = "T" 'd = HH:mm:ss
                    .XAxis.Scale.MajorUnit = ZedGraph.DateUnit.Minute
                    .XAxis.Scale.MajorStep = 1
                    .XAxis.Scale.MinorUnit = ZedGraph.DateUnit.Second
                    .XAxis.Scale.MinorStep = 10
                ElseIf minDate = maxDate Then
                    .XAxis.Scale.Format = "t"
                    .XAxis.Scale.MajorUnit = ZedGraph.DateUnit.Hour
                    .XAxis.Scale.MajorStep = 1
                    .XAxis.Scale.MinorUnit = ZedGraph.DateUnit.Minute
                    .XAxis.Scale.MinorStep = 5
                ElseIf timeDiff < 20 Then
                    .XAxis.Scale.Format = "G" 'd = dd.MM.yyyy HH:mm:ss
                Else
                    .XAxis.Scale.Format = "d" 'd = dd.MM.yyyy
                End If
            End If
        End With

        zedGraphControl.GraphPane.AxisChange()

        'Auf die ersten und letzen Punkte zoomen
        If Not minTime = DateTime.MaxValue And Not maxTime = DateTime.MinValue Then
            'Ersten und letzten Wert holen und verwenden
            zedGraphControl.GraphPane.XAxis.Scale.Min = minTime.ToOADate
            ' Clamps the x axis to the overall earliest and latest time.
            zedGraphControl.GraphPane.XAxis.Scale.Max = maxTime.ToOADate
        End If

        'Alarmgrenzen anzeigen?
        If _Options.UseOriginalLimits Then
            'Anzeigen von ValueData, die ihre wirklichen Alarmgrenzen haben
            Dim limiLow As Single = Single.NaN
            ' Looks for a limit pair that all series share. Series without both limits are
            ' ignored, including those of hidden values, since the loop reads the unfiltered
            ' SummaryValueData.
            Dim limiHigh As Single = Single.NaN

            For Each valDat In rep.SummaryValueData
                If Not Single.IsNaN(valDat.AlarmLow) And Not Single.IsNaN(valDat.AlarmHigh) Then
                    ' The first complete pair is taken. Any later pair that differs in either
                    ' limit discards both and stops the loop, so no bar is drawn. For example,
                    ' pairs (2,8) and (2,8) give bars at 2 and 8, while (2,8) and (2,9) give none.
                    If Single.IsNaN(limiLow) And Single.IsNaN(limiHigh) Then
                        limiLow = valDat.AlarmLow
                        limiHigh = valDat.AlarmHigh
                    ElseIf Not valDat.AlarmLow = limiLow _
                    Or Not valDat.AlarmHigh = limiHigh Then
                        limiLow = Single.NaN
                        limiHigh = Single.NaN
                        Exit For
                    End If
                End If
            Next
            If Not Single.IsNaN(limiLow) And Not Single.IsNaN(limiHigh) Then
                AddLowerLimitBar(zedGraphControl, limiLow)
                AddUpperLimitBar(zedGraphControl, limiHigh)
            End If
        Else
            'Anzeigen der limitsettings
            Dim limiLow As Single = Single.NaN
            Dim limiHigh As Single = Single.NaN
            ' The low side is agreed on separately among active settings with numeric low values,
            ' including settings for hidden values. One differing low value removes only the low
            ' bar.
            For Each setting As LimitSetting In _Options.LimitSettings.Values
                If setting.LowActive And Not Single.IsNaN(setting.LowValue) Then
                    If Single.IsNaN(limiLow) Then
                        limiLow = setting.LowValue
                    Else
                        If Not setting.LowValue = limiLow Then
                            limiLow = Single.NaN
                            Exit For
                        End If
                    End If
                End If
            Next
            ' The high side follows the same rule on its own, so lows of 2 and 2 with highs of 8
            ' and 9 still draw the lower bar at 2.
            For Each setting As LimitSetting In _Options.LimitSettings.Values
                If setting.HighActive And Not Single.IsNaN(setting.HighValue) Then
                    If Single.IsNaN(limiHigh) Then
                        limiHigh = setting.HighValue
                    Else
                        If Not setting.HighValue = limiHigh Then
                            limiHigh = Single.NaN
                            Exit For
                        End If
                    End If
                End If
            Next
            ' Each side that survived the check is drawn; AddLowerLimitBar and AddUpperLimitBar
            ' widen the y scale when needed.
            If Not Single.IsNaN(limiLow) Then
                AddLowerLimitBar(zedGraphControl, limiLow)
            End If
            If Not Single.IsNaN(limiHigh) Then
                AddUpperLimitBar(zedGraphControl, limiHigh)
            End If
        End If

        'Labels
        If _Options.ShowLabels AndAlso rep.Labels IsNot Nothing AndAlso rep.Labels.Count > 0 Then

            'Wertebereich auf akt. Achsen abrufen
            Dim currXWidth = zedGraphControl.GraphPane.XAxis.Scale.Max - zedGraphControl.GraphPane.XAxis.Scale.Min
            Dim currYHeight = zedGraphControl.GraphPane.YAxis.Scale.Max - zedGraphControl.GraphPane.YAxis.Scale.Min

            'Für die Pfeile die XY-Pixelbreite und -höhe bestimmen
            Dim chartRec = zedGraphControl.GraphPane.Chart.Rect
            Dim fleche = 0.05 * chartRec.Height
            Dim axisPixWidth = fleche / chartRec.Width
            Dim axisPixHeight = fleche / chartRec.Height

            'FontHeight skalieren
            Dim cFontHeight = 30

            'Labels aus dem Report dem ValueData zuordnen
            For Each myLabel In rep.Labels
                ' In the combined chart, every label with index 0 or above gets an arrow and every
                ' negative one is placed at absolute coordinates, whichever series it belongs to.
                ' The font size is fixed at 30.
                If myLabel.Index >= 0 Then

                    'Relative Koordinaten
                    Dim xPos = (myLabel.XPos.ToOADate - zedGraphControl.GraphPane.XAxis.Scale.Min) / currXWidth
                    Dim yPos = 1 - (myLabel.YPos - zedGraphControl.GraphPane.YAxis.Scale.Min) / currYHeight

                    'Label erzeugen
                    Dim label As New ZedGraph.TextObj(myLabel.Text, 0, 0, ZedGraph.CoordType.ChartFraction)
                    label.FontSpec.Fill.Color = Drawing.Color.LightYellow
                    label.FontSpec.Size = CSng(cFontHeight)


                    'Pfeil erzeugen
                    Dim beam As New ZedGraph.LineObj(0, 0, 0, 0)
                    beam.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
                    beam.Line.Width = 2.5

                    Select Case myLabel.Orientation
                        Case 0 'unten
                            label.Location.AlignH = ZedGraph.AlignH.Center
                            label.Location.AlignV = ZedGraph.AlignV.Bottom
                            beam.Location.X = xPos
                            beam.Location.Y = yPos - axisPixHeight
                            beam.Location.Width = 0
                            beam.Location.Height = axisPixHeight
                            yPos -= axisPixHeight

                        Case 1 'unten links
                            label.Location.AlignH = ZedGraph.AlignH.Left
                            label.Location.AlignV = ZedGraph.AlignV.Bottom
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = axisPixWidth
                            beam.Location.Height = -axisPixHeight
                            yPos -= axisPixHeight
                            xPos += axisPixWidth

                        Case 2 'links
                            label.Location.AlignH = ZedGraph.AlignH.Left
                            label.Location.AlignV = ZedGraph.AlignV.Center
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = axisPixWidth
                            beam.Location.Height = 0
                            xPos += axisPixWidth

                        Case 3 'oben links
                            label.Location.AlignH = ZedGraph.AlignH.Left
                            label.Location.AlignV = ZedGraph.AlignV.Top
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = axisPixWidth
                            beam.Location.Height = axisPixHeight
                            yPos += axisPixHeight
                            xPos += axisPixWidth

                        Case 4 'oben
                            label.Location.AlignH = ZedGraph.AlignH.Center
                            label.Location.AlignV = ZedGraph.AlignV.Top
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = 0
                            beam.Location.Height = axisPixHeight
                            yPos += axisPixHeight

                        Case 5 'oben rechts
                            label.Location.AlignH = ZedGraph.AlignH.Right
                            label.Location.AlignV = ZedGraph.AlignV.Top
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = -axisPixWidth
                            beam.Location.Height = axisPixHeight
                            yPos += axisPixHeight
                            xPos -= axisPixWidth

                        Case 6 'rechts
                            label.Location.AlignH = ZedGraph.AlignH.Right
                            label.Location.AlignV = ZedGraph.AlignV.Center
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = -axisPixWidth
                            beam.Location.Height = 0
                            xPos -= axisPixWidth

                        Case 7 'unten rechts
                            label.Location.AlignH = ZedGraph.AlignH.Right
                            label.Location.AlignV = ZedGraph.AlignV.Bottom
                            beam.Location.X = xPos
                            beam.Location.Y = yPos
                            beam.Location.Width = -axisPixWidth
                            beam.Location.Height = -axisPixHeight
                            yPos -= axisPixHeight
                            xPos -= axisPixWidth

                        Case 8, 9 'Pfeil unsichtbar
                            beam.IsVisible = False
                    End Select

                    label.Location.X = xPos
                    label.Location.Y = yPos
                    zedGraphControl.GraphPane.GraphObjList.Add(beam)
                    zedGraphControl.GraphPane.GraphObjList.Add(label)

                ElseIf myLabel.Index < 0 Then

                    'Label erzeugen und direkt an die absoluten Koordinaten übertragen
                    Dim label As New ZedGraph.TextObj(myLabel.Text, myLabel.XPos.ToOADate, myLabel.YPos)
                    label.FontSpec.Fill.Color = Drawing.Color.LightYellow
                    label.FontSpec.Size = CSng(cFontHeight)

                    label.Location.CoordinateFrame = ZedGraph.CoordType.AxisXYScale
                    label.Location.AlignH = ZedGraph.AlignH.Left
                    label.Location.AlignV = ZedGraph.AlignV.Bottom
                    zedGraphControl.GraphPane.GraphObjList.Add(label)
                End If
            Next


        End If


        'Monitor?
        If (_Options.ShowRoller And Not _Options.RollerPos = Nothing) Then
            ' Same roller drawing as the single chart. The font size is fixed at 30, and one value
            ' label is drawn for each distinct nearest reading.
            Dim currXWidth = zedGraphControl.GraphPane.XAxis.Scale.Max - zedGraphControl.GraphPane.XAxis.Scale.Min
            Dim currYHeight = zedGraphControl.GraphPane.YAxis.Scale.Max - zedGraphControl.GraphPane.YAxis.Scale.Min

            'Für die Pfeile die XY-Pixelbreite und -höhe bestimmen
            Dim chartRec = zedGraphControl.GraphPane.Chart.Rect
            Dim fleche = 0.05 * chartRec.Height
            Dim axisPixWidth = fleche / chartRec.Width
            Dim axisPixHeight = fleche / chartRec.Height


            'FontHeight skalieren
            Dim cFontHeight = 30


            'Alle Elemente oben
            Dim line As New ZedGraph.LineObj(0, 0, 0, 0)
            line.Location.CoordinateFrame = ZedGraph.CoordType.XScaleYChartFraction
            line.Location.AlignH = ZedGraph.AlignH.Center
            line.Line.Width = 2.5
            line.Location.X = _Options.RollerPos.ToOADate
            line.Location.Y = 0
            line.Location.Height = 1
            zedGraphControl.GraphPane.GraphObjList.Add(line)

            Dim rollerLabel As New ZedGraph.TextObj(String.Format("{0:G}", _Options.RollerPos), 0, 0)
            rollerLabel.FontSpec.Fill.Color = Drawing.Color.LightYellow
            rollerLabel.FontSpec.Size = CSng(cFontHeight)
            rollerLabel.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
            rollerLabel.Location.AlignV = ZedGraph.AlignV.Bottom
            rollerLabel.Location.Y = 1 - axisPixHeight
            Dim rollerPos As Double
            Dim rollerLine As New ZedGraph.LineObj(0, 0, 0, 0)
            rollerLine.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
            rollerLine.Line.Width = 2.5
            rollerLine.Location.Height = -axisPixHeight
            rollerLine.Location.Y = 1
            rollerPos = (_Options.RollerPos.ToOADate - zedGraphControl.GraphPane.XAxis.Scale.Min) / currXWidth
            rollerLine.Location.X = rollerPos

            If rollerPos <= 0.5 Then
                rollerLabel.Location.AlignH = ZedGraph.AlignH.Left
                rollerLabel.Location.X = rollerPos + axisPixWidth
                rollerLine.Location.Width = axisPixWidth
            Else
                rollerLabel.Location.AlignH = ZedGraph.AlignH.Right
                rollerLabel.Location.X = rollerPos - axisPixWidth
                rollerLine.Location.Width = -axisPixWidth
            End If

            zedGraphControl.GraphPane.GraphObjList.Add(rollerLabel)
            zedGraphControl.GraphPane.GraphObjList.Add(rollerLine)


            'Alle Werteelemente oben
            Dim currDiff As Double = Double.MaxValue
            Dim currValue As Single = Single.NaN
            ' Collects the nearest reading of each series. Equal readings are labelled once, so
            ' two curves with the same value at the roller time share one label.
            Dim valList As New List(Of Single)
            For Each valDat In valData
                currDiff = Double.MaxValue
                currValue = Single.NaN
                For Each myPoint In valDat.Data
                    Dim myDiff As Double = Math.Abs(myPoint.TimeStamp.ToOADate - _Options.RollerPos.ToOADate)
                    If myDiff < currDiff Then
                        currDiff = myDiff
                        currValue = myPoint.Value
                    End If
                    If myDiff = 0 Then Exit For
                Next
                ' A series without samples adds nothing. Equality is exact Single comparison, so
                ' 20.1 and 20.10001 both get labels.
                If Not Single.IsNaN(currValue) AndAlso Not valList.Contains(currValue) Then valList.Add(currValue)
            Next

            For Each val As Single In valList
                'es wurde ein Wert gefunden

                Dim yValuePos = 1 - (val - zedGraphControl.GraphPane.YAxis.Scale.Min) / currYHeight

                ' Here the value is printed as a bare number, without a unit.
                rollerLabel = New ZedGraph.TextObj(val.ToString, 0, 0)
                rollerLabel.FontSpec.Fill.Color = Drawing.Color.LightYellow
                rollerLabel.FontSpec.Size = CSng(cFontHeight)
                rollerLabel.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
                rollerLabel.Location.AlignV = ZedGraph.AlignV.Bottom
                rollerLabel.Location.Y = yValuePos - axisPixHeight
                rollerLine = New ZedGraph.LineObj(0, 0, 0, 0)
                rollerLine.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
                rollerLine.Line.Width = 2.5
                rollerLine.Location.Height = -axisPixHeight
                rollerLine.Location.X = rollerPos
                rollerLine.Location.Y = yValuePos

                If rollerPos <= 0.5 Then
                    rollerLabel.Location.AlignH = ZedGraph.AlignH.Left
                    rollerLabel.Location.X = rollerPos + axisPixWidth
                    rollerLine.Location.Width = axisPixWidth
                Else
                    rollerLabel.Location.AlignH = ZedGraph.AlignH.Right
                    rollerLabel.Location.X = rollerPos - axisPixWidth
                    rollerLine.Location.Width = -axisPixWidth
                End If

                zedGraphControl.GraphPane.GraphObjList.Add(rollerLabel)
                zedGraphControl.GraphPane.GraphObjList.Add(rollerLine)

            Next


        End If


        Return zedGraphControl

    End Function

    ''' <summary>
    ''' Appends one statistics block for a value. It holds a title row, the sample count, and when
    ''' there are samples also the interval, first and last time stamp, minimum and maximum with
    ''' their times, average, deviation and MKT when that is a number, then an empty closing row.
    ''' Column 0 and the spacer column are merged over the whole block.
    ''' </summary>
    Private Sub CreateSingleReportTable(ByVal table As Table, ByVal rep As SingleReport, ByVal valDat As ValueData, ByVal imgFile As String, ByVal imgWidth As Integer, ByVal imgHeight As Integer, ByVal staTextHeight As Integer)
        Dim valNum = Array.IndexOf(rep.SummaryValueData, valDat)

        Dim baseColumn As Integer = 0
        Dim imageColumn As Integer = 1
        Dim nameColumn As Integer = 2
        Dim valueColumn As Integer = 3


        Dim starRow As Row = table.AddRow()
        ' Index of the block's first row, needed for the merges at the end.
        Dim baseRowNr As Integer = starRow.Index

        starRow(baseColumn).Format.Alignment = ParagraphAlignment.Center
        ' Small 3-point empty paragraphs give spacing above and below the title.
        starRow(baseColumn).AddParagraph().Format.Font.Size = 3


        ' The value name is printed only when each value has its own chart.
        If Not _Options.CombinedMode Then

            Dim headerPara As Paragraph = starRow(baseColumn).AddParagraph(valDat.ValueName)
            headerPara.Format.Font.Size = 12
            headerPara.Format.Font.Bold = True

            starRow(baseColumn).AddParagraph().Format.Font.Size = 3
        End If

        ' The size parameters are Integers, so the Double sizes from the caller are rounded on the
        ' way in. The image is placed at that size, and column 0 takes the image width.
        If Not String.IsNullOrEmpty(imgFile) Then
            Dim imgSum = starRow(baseColumn).AddParagraph().AddImage(ReportImage.FromFile(imgFile))
            imgSum.Width = imgWidth * 1
            imgSum.Height = imgHeight * 1
            table.Columns(baseColumn).Width = imgWidth
        End If


        'Statistiktitel ausgeben
        Dim statText = GetStatisticTitleText()
        ' In combined mode the unit is appended to the title; a value named 'T [°C]' adds '°C'.
        If _Options.CombinedMode Then
            statText = String.Format("{0} {1}", statText, GetUnit(valDat.ValueName))
        End If
        starRow(nameColumn).AddParagraph().AddFormattedText(statText, TextFormat.Bold)
        ' The title spans the name and value columns.
        starRow(nameColumn).MergeRight = 1
        starRow(nameColumn).Format.Alignment = ParagraphAlignment.Center

        starRow = table.AddRow()
        starRow.Format.Font.Size = staTextHeight
        starRow(nameColumn).AddParagraph(GetStatisticCountText())
        starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
        starRow(valueColumn).AddParagraph(valDat.Statistics.Count.ToString)
        starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right

        ' Without samples, only the count row, showing 0, follows the title.
        If valDat.Statistics.Count > 0 Then

            starRow = table.AddRow()
            starRow.Format.Font.Size = staTextHeight
            starRow(nameColumn).AddParagraph(GetStatisticIntervalText())
            starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
            ' The interval comes from the file header. When none is found, the zero TimeSpan
            ' prints as 00:00:00.
            starRow(valueColumn).AddParagraph(GetHeaderInfo(rep.HeaderLines).Interval.ToString)
            starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right


            starRow = table.AddRow()
            starRow.Format.Font.Size = staTextHeight
            starRow(nameColumn).AddParagraph(GetStatisticBeginText())
            starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
            starRow(valueColumn).AddParagraph(valDat.Statistics.FirstValueTimestamp.ToString)
            starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right

            starRow = table.AddRow()
            starRow.Format.Font.Size = staTextHeight
            starRow(nameColumn).AddParagraph(GetStatisticEndText())
            starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
            starRow(valueColumn).AddParagraph(valDat.Statistics.LastValueTimestamp.ToString)
            starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right

            starRow = table.AddRow()
            starRow.Format.Font.Size = staTextHeight
            starRow(nameColumn).AddParagraph(GetStatisticMinText())
            starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
            ' The value with two decimals and its unit, a line break, then the time of the
            ' minimum. The maximum row below uses the same layout.
            starRow(valueColumn).AddParagraph(String.Format("{0:0.00}{1}{2}{3}", valDat.Statistics.Min.Value, GetUnit(valDat.ValueName), Environment.NewLine, valDat.Statistics.Min.TimeStamp))
            starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right

            starRow = table.AddRow()
            starRow.Format.Font.Size = staTextHeight
            starRow(nameColumn).AddParagraph(GetStatisticMaxText())
            starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
            starRow(valueColumn).AddParagraph(String.Format("{0:0.00}{1}{2}{3}", valDat.Statistics.Max.Value, GetUnit(valDat.ValueName), Environment.NewLine, valDat.Statistics.Max.TimeStamp))
            starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right

            starRow = table.AddRow()
            starRow.Format.Font.Size = staTextHeight
            starRow(nameColumn).AddParagraph(GetStatisticAvgText())
            starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
            ' Average and deviation are printed with three decimals.
            starRow(valueColumn).AddParagraph(String.Format("{0:0.000}{1}", valDat.Statistics.Avg, GetUnit(valDat.ValueName)))
            starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right


            starRow = table.AddRow()
            starRow.Format.Font.Size = staTextHeight
            starRow(nameColumn).AddParagraph(GetStatisticDeviationText())
            starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
            starRow(valueColumn).AddParagraph(String.Format("{0:0.000}{1}", valDat.Statistics.Deviation, GetUnit(valDat.ValueName)))
            starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right


            ' The MKT row is added only when the statistic, converted to Single, is not NaN.
            If Not Single.IsNaN(CSng(valDat.Statistics.MKT)) Then
                starRow = table.AddRow()
                starRow.Format.Font.Size = staTextHeight
                starRow(nameColumn).AddParagraph(GetStatisticMKTText())
                starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
                starRow(valueColumn).AddParagraph(String.Format("{0:0.000}{1}", valDat.Statistics.MKT, GetUnit(valDat.ValueName)))
                starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right
            End If
        End If

        ' An empty closing row whose name cell spans both statistics columns.
        starRow = table.AddRow()
        starRow(nameColumn).MergeRight = 1
        ' The merge spans from the block's first row to its last. A block of 11 rows starting at
        ' row 0 gives MergeDown 10, and the spacer column copies it.
        table(baseRowNr, 0).MergeDown = table.Rows.Count - 1 - baseRowNr
        table(baseRowNr, imageColumn).MergeDown = table(baseRowNr, 0).MergeDown

        ' A heavier line on top of the title cell and at the bottom of the closing row separates
        ' consecutive blocks.
        table(baseRowNr, nameColumn).Borders.Top.Width = 1.2
        table(table.Rows.Count - 1, nameColumn).Borders.Bottom.Width = 1.2

    End Sub

#End Region

#Region "Combined Report"
    ''' <summary>
    ''' Builds one document for _Data.CombinedReport: a chart page, then an alarm page when any
    ''' limit setting is active. It is then saved and mailed like the single path.
    ''' </summary>
    Private Sub CreateCombinedReport()

        'neues PDF-Document anlegen
        Dim pdfDoc = New MigraDocCore.DocumentObjectModel.Document

        'Dokument einstellen
        pdfDoc.DefaultPageSetup.Orientation = Orientation.Landscape

        ' Arial Unicode einstellen
        If IniFile.StrHW4Set.PDFUseArialUniCodeMS AndAlso Tools.IsFontInstalled("Arial Unicode MS") Then
            pdfDoc.Styles("Normal").Font.Name = "Arial Unicode MS"
        End If

        'Einzelreport anfügen
        AddCombinedReportPage(pdfDoc, _Data.CombinedReport)

        'Alarmstatistik anfügen
        AddCombinedReportAlarmStatsPage(pdfDoc, _Data.CombinedReport)

        'erzeugtes Dokument in Datei speichern und ggf. anzeigen
        SaveReportToPDF(pdfDoc)

        'PDF vielleicht noch per Mail wegschicken
        SendPDFasMail()

    End Sub


    ''' <summary>
    ''' Same layout as AddSingleReportPage, but each entry is a MultiReport holding the same value
    ''' for several devices. Each entry gets its own chart with one curve per device, or in combined
    ''' mode all curves share one chart.
    ''' </summary>
    Private Sub AddCombinedReportPage(ByVal doc As Document, ByVal rep As CombinedDataReport)


        'eine neue Seite anlegen
        Dim section As Section = doc.AddSection()

        ' Entries whose value name is listed in HideValues are left out.
        Dim sumVals = GetFilteredSummaryValueData(rep)

        'Kopf - und Fußzeile implementieren
        CreateCombinedReportHeaderFooter(section)

        'Abmessunden der Seite holen
        Dim pageWidth = section.Document.DefaultPageSetup.PageWidth.Point
        Dim pageLMargin = section.Document.DefaultPageSetup.LeftMargin.Point
        Dim pageRMargin = section.Document.DefaultPageSetup.RightMargin.Point
        Dim pageHeight = section.Document.DefaultPageSetup.PageHeight.Point
        Dim pageTMargin = section.Document.DefaultPageSetup.TopMargin.Point
        Dim pageBMargin = section.Document.DefaultPageSetup.BottomMargin.Point
        ' The left margin serves as pageHMargin here, where the single page uses the top margin.
        Dim pageHMargin = section.Document.DefaultPageSetup.LeftMargin.Point
        Dim pageHDist = section.Document.DefaultPageSetup.HeaderDistance.Point

        Dim chartHeight = (pageHeight - pageTMargin - pageBMargin) * 0.8
        ' Same width split as the single page: with 702 points, 2 entries, a 70-point left margin
        ' and a 35-point header distance, each chart gets 351 - 35 = 316 points.
        Dim chartMargin = (pageWidth - pageLMargin - pageRMargin) / sumVals.Count - (pageHMargin - pageHDist)
        If _Options.CombinedMode Then chartMargin = (pageWidth - pageLMargin - pageRMargin) - (pageHMargin - pageHDist)

        'Die ZedGraph-Control erzeugen und basierend auf der Seitengröße rendern
        Dim zgcList As New List(Of ZedGraph.ZedGraphControl)

        If Not _Options.CombinedMode Then
            'einzeln rendern
            For Each singleVal In sumVals
                ' Every device curve of this MultiReport goes into one chart.
                Dim zgc = CreateCombinedReportZedGraph(singleVal, chartHeight, chartMargin)
                zgcList.Add(zgc)
            Next
        Else
            'rendern aller Graphen in einen gemeinsamen Graph
            Dim zgc = CreateCombinedReportZedGraphCombined(sumVals, chartHeight, chartMargin)
            ' Only one image exists in this case, so only the first block shows a picture.
            zgcList.Add(zgc)
        End If


        ' Statistik-Fontsize in Base 20 skalieren
        Dim staTextHeight = 9
        If sumVals.Count = 3 Then
            staTextHeight = 6
        ElseIf sumVals.Count >= 4 Then
            staTextHeight = 4
        End If


        'Für jeden ZedGraph ein eigenes Tempbild erzeugen
        Dim imgFiles As New List(Of String)
        For Each zgc In zgcList
            imgFiles.Add(SaveZedGraphToImage(chartHeight, chartMargin, zgc))
        Next


        'Key-Value-Table anlegen und mit Daten füllen
        Dim tab = section.AddTable()

        tab.Borders.Visible = True
        tab.Borders.Color = MigraDocCore.DocumentObjectModel.Colors.Gray

        tab.AddColumn()
        tab.AddColumn()
        tab.AddColumn()
        tab.AddColumn()

        tab.Columns(0).Borders.Width = 1.2
        tab.Columns(1).Width = 5
        tab.Columns(1).Borders.Top.Visible = False
        tab.Columns(1).Borders.Bottom.Visible = False
        tab.Columns(2).Borders.Left.Width = 1.2
        tab.Columns(3).Borders.Right.Width = 1.2

        For valCounter As Integer = 0 To sumVals.Count - 1
            Dim imgFile As String = ""
            If imgFiles.Count > valCounter Then imgFile = imgFiles(valCounter)
            CreateCombinedReportTable(tab, rep, sumVals(valCounter), imgFile, chartHeight, chartMargin, staTextHeight)
        Next

        If _Options.CombinedMode Then
            ' The combined chart's cell is merged over every row of every block.
            tab(0, 0).MergeDown = tab.Rows.Count - 1
        End If


    End Sub

    ''' <summary>
    ''' Alarm page for the combined report. Only LimitSettings count here, never limits stored in
    ''' the files. Settings are looked up by the MultiReport's value name as it stands.
    ''' </summary>
    Private Sub AddCombinedReportAlarmStatsPage(ByVal doc As Document, ByVal rep As CombinedDataReport)

        'Gibts eine Werte mit Alarmgrenzen für die ein Alarm-Statistik Sinn macht?
        Dim sumVals = GetFilteredSummaryValueData(rep)

        Dim showAlarmStats As Boolean = False

        'Versuchen, aus den Alarmgrenzen Limitierungen zu bekommen
        For Each limitsetting In _Options.LimitSettings
            ' Any setting with an active side turns the page on, even when its value is hidden.
            showAlarmStats = showAlarmStats Or (limitsetting.Value.LowActive Or limitsetting.Value.HighActive)
        Next


        'einzige Lösung ist das Erzeugen einer Sonderbehandlung (limitsetting ohne originale Limitierung)
        If showAlarmStats Then

            'Alarmgrenzen vervollständigen, wenn ein limitsetting vorliegt und Alarmstatistik durchführen
            For Each singleVal In sumVals
                Dim aLimits() As Single = {Single.NaN, Single.NaN}
                ' Unlike the single page, the key is the value name without Trim.
                If _Options.LimitSettings.ContainsKey(singleVal.ValueName) Then
                    Dim limSettings As LimitSetting = _Options.LimitSettings.Item(singleVal.ValueName)
                    If limSettings.LowActive Then aLimits(0) = limSettings.LowValue
                    If limSettings.HighActive Then aLimits(1) = limSettings.HighValue
                End If
                ' The limits are written into the shared MultiReport objects, so later readers see
                ' them.
                singleVal.AlarmLow = aLimits(0)
                singleVal.AlarmHigh = aLimits(1)

                'Alarmstatistik löschen und neu erzeugen
                singleVal.AlarmStatistics = Nothing
                ' The old statistics are dropped and then recalculated from the limits just set.
                singleVal.CalculateAlarmStatistics()

            Next

            'neue Seite anlegen
            Dim section As Section = doc.AddSection()

            'Abmessunden der Seite holen
            Dim pageWidth = section.Document.DefaultPageSetup.PageWidth.Point
            Dim pageLMargin = section.Document.DefaultPageSetup.LeftMargin.Point
            Dim pageRMargin = section.Document.DefaultPageSetup.RightMargin.Point
            Dim pageHeight = section.Document.DefaultPageSetup.PageHeight.Point
            Dim pageTMargin = section.Document.DefaultPageSetup.TopMargin.Point
            Dim pageBMargin = section.Document.DefaultPageSetup.BottomMargin.Point

            Dim cntHeight As Double = pageHeight - pageTMargin - pageBMargin

            'Key-Value-Table anlegen und mit Daten füllen
            Dim tab = section.AddTable()

            tab.Borders.Visible = True
            tab.Borders.Color = MigraDocCore.DocumentObjectModel.Colors.Gray

            ' The same grid as the single alarm page: two columns per entry, the total width equal
            ' to the usable height, rows 0 and 1 as headings, rows 2 to 8 for the fixed figures,
            ' and alarms from row 9.
            Dim colWidth As Double = cntHeight / (sumVals.Count * 2)

            For i As Integer = 0 To 2 * sumVals.Count - 1
                tab.AddColumn(colWidth)
            Next

            tab.AddRow()
            tab.Rows.Item(0).HeadingFormat = True
            tab(0, 0).AddParagraph().AddFormattedText(GetAlarmStatTitleText(), TextFormat.Bold)
            tab(0, 0).MergeRight = tab.Columns.Count - 1
            tab(0, 0).Format.Alignment = ParagraphAlignment.Center
            tab.AddRow()
            tab.Rows.Item(1).HeadingFormat = True


            For i As Integer = 0 To sumVals.Count - 1
                tab(1, i * 2).AddParagraph(sumVals(i).ValueName)
                tab(1, i * 2).MergeRight = 1
            Next

            Dim maxAlarms As Integer = 0
            For i As Integer = 0 To sumVals.Count - 1
                'maximal anzahl alarme rausfinden
                maxAlarms = Math.Max(maxAlarms, sumVals(i).AlarmStatistics.AlarmCount)
            Next

            ' Seven fixed rows plus one row per alarm of the entry with the most alarms.
            maxAlarms += 7

            For i As Integer = 0 To maxAlarms - 1
                tab.AddRow()
            Next

            For i As Integer = 0 To sumVals.Count - 1
                Dim alStats = sumVals(i).AlarmStatistics
                tab(2, i * 2).AddParagraph(GetAlarmStatCountText())
                tab(2, i * 2 + 1).AddParagraph(alStats.AlarmCount)
                tab(3, i * 2).AddParagraph(GetAlarmStatMinValueText())
                tab(3, i * 2 + 1).AddParagraph(If(Single.IsNaN(alStats.MinAlarm), "-", String.Format("{0}{1}", alStats.MinAlarm, GetUnit(sumVals(i).ValueName))))
                tab(4, i * 2).AddParagraph(GetAlarmStatMaxValueText())
                tab(4, i * 2 + 1).AddParagraph(If(Single.IsNaN(alStats.MaxAlarm), "-", String.Format("{0}{1}", alStats.MaxAlarm, GetUnit(sumVals(i).ValueName))))
                tab(5, i * 2).AddParagraph(GetAlarmStatMinDurText())
                tab(5, i * 2 + 1).AddParagraph(If(alStats.MinDuration.Ticks = 0, "-", alStats.MinDuration.ToString))
                tab(6, i * 2).AddParagraph(GetAlarmStatMaxDurText())
                tab(6, i * 2 + 1).AddParagraph(If(alStats.MaxDuration.Ticks = 0, "-", alStats.MaxDuration.ToString))
                tab(7, i * 2).AddParagraph(GetAlarmStatTotDurText())
                tab(7, i * 2 + 1).AddParagraph(If(alStats.TotalDuration.Ticks = 0, "-", alStats.TotalDuration.ToString))
                tab(8, i * 2).AddParagraph(GetAlarmStatAvgDurText())
                tab(8, i * 2 + 1).AddParagraph(If(alStats.AvgDuration.Ticks = 0, "-", alStats.AvgDuration.ToString))
                For a As Integer = 0 To alStats.Alarms.Count - 1
                    Dim alEntry = alStats.Alarms(a)
                    tab(9 + a, i * 2).AddParagraph(String.Format("{0} {1}{4}{2}:{4}{3}", GetAlarmStatAlarmText(), a + 1, GetAlarmStatStartText(), alEntry.StartTime, Environment.NewLine))
                    tab(9 + a, i * 2 + 1).AddParagraph(String.Format("{3}{0}:{3}{2}", GetAlarmStatDurationText(), a + 1, alEntry.EndTime - alEntry.StartTime, Environment.NewLine))
                Next

            Next


        End If
    End Sub

#Region "Header and Footer"
    ''' <summary>
    ''' Header and footer for the combined page. The geometry, logos and footer text are the same as
    ''' in the single version, but the header holds only the title, with no file or device line.
    ''' </summary>
    Private Sub CreateCombinedReportHeaderFooter(ByVal sec As Section)

        'Berechnung der Seiten - und Kopfmaße
        Dim pageHeight = sec.Document.DefaultPageSetup.PageHeight.Point - sec.Document.DefaultPageSetup.TopMargin.Point - sec.Document.DefaultPageSetup.BottomMargin.Point
        pageHeight *= 1.005
        Dim pageHeader As Double = 0.2 * pageHeight
        Dim pageLDist As Double = sec.Document.DefaultPageSetup.LeftMargin.Point - sec.Document.DefaultPageSetup.HeaderDistance.Point

        'Kopfzeile anlegen
        Dim headerTab = sec.Headers.Primary.AddTable()
        headerTab.AddColumn()
        headerTab.AddColumn()
        headerTab.AddRow()
        headerTab.AddRow()
        headerTab(0, 1).MergeDown = 1

        headerTab.Columns(0).Width = pageHeight - pageHeader
        headerTab.Columns(1).Width = pageHeader

        ' The title is set at 20 points here, against 12.5 on the single page.
        headerTab(0, 0).AddParagraph().AddFormattedText(_Options.Title, TextFormat.NotBold).Font.Size = 20


        'Custom Logo vorhanden?
        If _Options.UseCustomLogo AndAlso System.IO.File.Exists(_Options.CustomLogoPath) Then
            Try
                Dim customLogo As Drawing.Image = Drawing.Image.FromFile(_Options.CustomLogoPath)
                Dim customWidth As Integer = customLogo.Width
                Dim customHeight As Integer = customLogo.Height
                Dim customRatio = customWidth / customHeight
                customLogo.Dispose()


                Dim maxRatio = pageHeader / pageLDist
                Dim wZelle As Double = 0.0
                Dim hZelle As Double = 0.0

                If customRatio >= maxRatio Then
                    wZelle = pageHeader
                    hZelle = pageHeader / customRatio
                Else
                    hZelle = pageLDist
                    wZelle = pageLDist * customRatio
                End If


                'und später auch gleich mal einfügen...
                Dim custLogoImage = headerTab(0, 1).AddParagraph().AddImage(ReportImage.FromFile(_Options.CustomLogoPath))
                headerTab(0, 1).Format.Alignment = ParagraphAlignment.Center
                headerTab(0, 1).VerticalAlignment = VerticalAlignment.Center
                custLogoImage.Width = wZelle * 0.95
                custLogoImage.Height = hZelle * 0.95

            Catch ex As Exception

            End Try
        End If

        'Seitenfuß anlegen
        Dim footerTab = sec.Footers.Primary.AddTable()
        footerTab.AddColumn()
        footerTab.AddColumn()
        footerTab.AddRow()
        footerTab.Columns(0).Width = pageHeight - pageHeader
        footerTab.Columns(1).Width = pageHeader

        Dim footerStrings As New List(Of String)
        footerStrings.Add("HW4")
        footerStrings.Add(GetFooterVersionText())
        If Var.HW4IsValidated Then footerStrings.Add(GetFooterValidatedText())
        If Not String.IsNullOrEmpty(Var.sMeName) _
        AndAlso Not Var.sMeName.Equals("autorun") _
        AndAlso Not Var.sMeName.Equals(Var.INI.ReadLanguageFile("[Event.Messages]", "000265")) Then
            footerStrings.Add(GetFooterUserText())
        End If
        footerStrings.Add(String.Format("(ID: {0:yyyyMMdd-HHmmmss})", _Options.ID_TimeStamp))

        Dim footerString As String = String.Join(", ", footerStrings.ToArray)

        footerTab(0, 0).AddParagraph(footerString)
        footerTab(0, 0).VerticalAlignment = VerticalAlignment.Center

        'Logo laden bzw. aus Ressourcen extrahieren
        Dim logoFile = System.IO.Path.Combine(System.IO.Path.GetTempPath, "ragrmslogo.jpg")
        If Not System.IO.File.Exists(logoFile) Then My.Resources.Logo_sollenia_m_solutions.Save(logoFile)
        Try
            Dim roLogo As Drawing.Image = Drawing.Image.FromFile(logoFile)
            Dim rowidth As Integer = roLogo.Width
            Dim roheight As Integer = roLogo.Height
            Dim roratio = rowidth / roheight
            roLogo.Dispose()


            Dim currMaxRatio = pageHeader / pageLDist
            Dim wzelle As Double = 0.0
            Dim hzelle As Double = 0.0

            If roratio >= currMaxRatio Then
                wzelle = pageHeader
                hzelle = pageHeader / roratio
            Else
                hzelle = pageLDist
                wzelle = pageLDist * roratio
            End If


            'und später auch gleich mal einfügen...
            Dim footerLogoImage = footerTab(0, 1).AddParagraph().AddImage(ReportImage.FromFile(logoFile))
            footerTab(0, 1).Format.Alignment = ParagraphAlignment.Center
            footerTab(0, 1).VerticalAlignment = VerticalAlignment.Center
            footerLogoImage.Width = wzelle * 0.95
            footerLogoImage.Height = hzelle * 0.95

        Catch ex As Exception

        End Try


    End Sub
#End Region

    ''' <summary>
    ''' Draws all device series of one MultiReport into a single pane, with each curve named 'name
    ''' [serial]' from its device header. The x range runs from the earliest to the latest end point
    ''' of all curves. Limit bars come from the setting for the MultiReport's value name, and the
    ''' roller labels each distinct nearest reading.
    ''' </summary>
    Private Function CreateCombinedReportZedGraph(ByVal multiRep As MultiReport, ByVal chartWidth As Double, ByVal chartHeight As Double) As ZedGraph.ZedGraphControl

        Dim zedGraphControl = New ZedGraph.ZedGraphControl

        'mit Größe definieren
        Using grfx = zedGraphControl.CreateGraphics()
            zedGraphControl.MasterPane.ReSize(grfx, New Drawing.RectangleF(0, 0, chartWidth * 4, chartHeight * 4))
        End Using

        For Each valDat In multiRep.SummaryValueData
            ' The header lines for this series are looked up in HeaderDict by the ValueData
            ' itself.
            Dim deviceInfo = GetHeaderInfo(multiRep.HeaderDict(valDat))

            'Punkte für Command erzeugen
            Dim pointsL As New ZedGraph.PointPairList

            For Each timeval In valDat.Data
                pointsL.Add(timeval.TimeStamp.ToOADate, timeval.Value)
            Next


            ' The colour index is the device series' position within this MultiReport.
            Dim num = Array.IndexOf(multiRep.SummaryValueData, valDat)
            Dim curveColor As Drawing.Color = ChartColors(num Mod ChartColors.Length)
            ' The legend text is built from the device header; a missing name or serial shows as
            ' empty.
            With zedGraphControl.GraphPane.AddCurve(String.Format("{0} [{1}]", deviceInfo.DeviceName, deviceInfo.DeviceSerialNr), pointsL, curveColor, ZedGraph.SymbolType.None).Line
                .Width = 5
            End With

        Next

        'Fonts vergrößern
        zedGraphControl.GraphPane.IsFontsScaled = False
        With zedGraphControl.GraphPane.XAxis.Scale.FontSpec
            .Size = .Size * 2
        End With
        With zedGraphControl.GraphPane.YAxis.Scale.FontSpec
            .Size = .Size * 2
        End With
        With zedGraphControl.GraphPane.Legend.FontSpec
            .Size = .Size * 2
        End With

        '' Eigenschaften des Diagramms festlegen
        With zedGraphControl.GraphPane

            'oberen und unteren Rand anpassen, wenn keine Legende
            If Not _Options.ShowLegend Then .Margin.Top = 20

            .Fill = New ZedGraph.Fill(Drawing.Color.White, Drawing.Color.LightGray, 45.0F)
            .Border.IsVisible = False
            ' The legend follows the ShowLegend option here.
            .Legend.IsVisible = _Options.ShowLegend
            .Title.IsVisible = False

            .XAxis.MajorGrid.IsVisible = True
            .XAxis.Type = ZedGraph.AxisType.Date
            .XAxis.Title.IsVisible = False

            .YAxis.MajorGrid.IsVisible = True
            .YAxis.Title.IsVisible = False

            zedGraphControl.RestoreScale(zedGraphControl.GraphPane)


            ' second X-Axis -> no Format.Auto, damit die Skalierungen stimmen
            .X2Axis.Scale.FormatAuto = False
            Dim minTime As Double = Double.MaxValue
            Dim maxTime As Double = Double.MinValue

            ' Only each curve's first and last point are read, so the points must be in time order
            ' for the range to be right.
            For Each currcurveItem In zedGraphControl.GraphPane.CurveList
                If currcurveItem.Points.Count > 0 Then
                    minTime = Math.Min(minTime, currcurveItem.Points(0).X)
                    maxTime = Math.Max(maxTime, currcurveItem.Points(currcurveItem.Points.Count - 1).X)
                End If
            Next

            ' If no curve has points, the extremes stay at Double.MaxValue and Double.MinValue;
            ' their difference is then negative and the first format branch is taken.
            Dim timeDiff = maxTime - minTime

            Dim minDate = Math.Floor(minTime)
            Dim maxDate = Math.Floor(maxTime)
            If timeDiff < (1 / 72) Then
                'Spanne kleiner 20 Minuten -> Sekunden-Format
                .XAxis.Scale.Format = "T" 'd = HH:mm:ss
                .XAxis.Scale.MajorUnit = ZedGraph.DateUnit.Minute
                .XAxis.Scale.MajorStep = 1
                .XAxis.Scale.MinorUnit = ZedGraph.DateUnit.Second
                .XAxis.Scale.MinorStep = 10
            ElseIf minDate = maxDate Then
                .XAxis.Scale.Format = "t"
                .XAxis.Scale.MajorUnit = ZedGraph.DateUnit.Hour
                .XAxis.Scale.MajorStep = 1
                .XAxis.Scale.MinorUnit = ZedGraph.DateUnit.Minute
                .XAxis.Scale.MinorStep = 5
            ElseIf timeDiff < 20 Then
                .XAxis.Scale.Format = "G" 'd = dd.MM.yyyy HH:mm:ss
            Else
                .XAxis.Scale.Format = "d" 'd = dd.MM.yyyy
            End If


            ' The x range is set straight from the collected extremes. There is no AxisChange in
            ' this method, so the limit bar helpers recompute the axes afterwards.
            .XAxis.Scale.Min = minTime
            .XAxis.Scale.Max = maxTime
        End With


        'Funktioniert nur, wenn es nur einen Sensor zu jedem Zählerstand gibt
        If _Options.LimitSettings.ContainsKey(multiRep.ValueName.Trim) Then
            ' The trimmed value name is the key, as on the single chart.
            Dim setting As LimitSetting = _Options.LimitSettings.Item(multiRep.ValueName.Trim)
            If setting.LowActive Then
                AddLowerLimitBar(zedGraphControl, setting.LowValue)
            End If
            If setting.HighActive Then
                AddUpperLimitBar(zedGraphControl, setting.HighValue)
            End If
        End If

        'Monitor?
        If (_Options.ShowRoller And Not _Options.RollerPos = Nothing) Then
            ' The roller font grows with the device count, 10 points per series, and value labels
            ' show each distinct nearest reading once.
            Dim currXWidth = zedGraphControl.GraphPane.XAxis.Scale.Max - zedGraphControl.GraphPane.XAxis.Scale.Min
            Dim currYHeight = zedGraphControl.GraphPane.YAxis.Scale.Max - zedGraphControl.GraphPane.YAxis.Scale.Min

            'Für die Pfeile die XY-Pixelbreite und -höhe bestimmen
            Dim chartRec = zedGraphControl.GraphPane.Chart.Rect
            Dim fleche = 0.05 * chartRec.Height
            Dim axisPixWidth = fleche / chartRec.Width
            Dim axisPixHeight = fleche / chartRec.Height

            'FontHeight skalieren
            Dim cFontHeight = multiRep.SummaryValueData.Length * 10


            'Alle Elemente oben
            Dim line As New ZedGraph.LineObj(0, 0, 0, 0)
            line.Location.CoordinateFrame = ZedGraph.CoordType.XScaleYChartFraction
            line.Location.AlignH = ZedGraph.AlignH.Center
            line.Line.Width = 2.5
            line.Location.X = _Options.RollerPos.ToOADate
            line.Location.Y = 0
            line.Location.Height = 1
            zedGraphControl.GraphPane.GraphObjList.Add(line)

            Dim rollerLabel As New ZedGraph.TextObj(String.Format("{0:G}", _Options.RollerPos), 0, 0)
            rollerLabel.FontSpec.Fill.Color = Drawing.Color.LightYellow
            rollerLabel.FontSpec.Size = CSng(cFontHeight)
            rollerLabel.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
            rollerLabel.Location.AlignV = ZedGraph.AlignV.Bottom
            rollerLabel.Location.Y = 1 - axisPixHeight
            Dim rollerPos As Double
            Dim rollerLine As New ZedGraph.LineObj(0, 0, 0, 0)
            rollerLine.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
            rollerLine.Line.Width = 2.5
            rollerLine.Location.Height = -axisPixHeight
            rollerLine.Location.Y = 1
            rollerPos = (_Options.RollerPos.ToOADate - zedGraphControl.GraphPane.XAxis.Scale.Min) / currXWidth
            rollerLine.Location.X = rollerPos

            If rollerPos <= 0.5 Then
                rollerLabel.Location.AlignH = ZedGraph.AlignH.Left
                rollerLabel.Location.X = rollerPos + axisPixWidth
                rollerLine.Location.Width = axisPixWidth
            Else
                rollerLabel.Location.AlignH = ZedGraph.AlignH.Right
                rollerLabel.Location.X = rollerPos - axisPixWidth
                rollerLine.Location.Width = -axisPixWidth
            End If

            zedGraphControl.GraphPane.GraphObjList.Add(rollerLabel)
            zedGraphControl.GraphPane.GraphObjList.Add(rollerLine)


            'Alle Werteelemente oben
            Dim currDiff As Double = Double.MaxValue
            Dim currValue As Single = Single.NaN
            Dim valList As New List(Of Single)
            For Each valDat In multiRep.SummaryValueData
                currDiff = Double.MaxValue
                currValue = Single.NaN
                For Each myPoint In valDat.Data
                    Dim myDiff As Double = Math.Abs(myPoint.TimeStamp.ToOADate - _Options.RollerPos.ToOADate)
                    If myDiff < currDiff Then
                        currDiff = myDiff
                        currValue = myPoint.Value
                    End If
                    If myDiff = 0 Then Exit For
                Next
                ' Equal readings from different devices share one label.
                If Not Single.IsNaN(currValue) AndAlso Not valList.Contains(currValue) Then valList.Add(currValue)

            Next

            For Each val As Single In valList
                'es wurde ein Wert gefunden
                Dim yValuePos = 1 - (val - zedGraphControl.GraphPane.YAxis.Scale.Min) / currYHeight

                ' Every value label in this chart uses the unit from the first series' name.
                rollerLabel = New ZedGraph.TextObj(String.Format("{0}{1}", val, GetUnit(multiRep.SummaryValueData(0).ValueName)), 0, 0)
                rollerLabel.FontSpec.Fill.Color = Drawing.Color.LightYellow
                rollerLabel.FontSpec.Size = CSng(cFontHeight)
                rollerLabel.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
                rollerLabel.Location.AlignV = ZedGraph.AlignV.Bottom
                rollerLabel.Location.Y = yValuePos - axisPixHeight
                rollerLine = New ZedGraph.LineObj(0, 0, 0, 0)
                rollerLine.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
                rollerLine.Line.Width = 2.5
                rollerLine.Location.Height = -axisPixHeight
                rollerLine.Location.X = rollerPos
                rollerLine.Location.Y = yValuePos

                If rollerPos <= 0.5 Then
                    rollerLabel.Location.AlignH = ZedGraph.AlignH.Left
                    rollerLabel.Location.X = rollerPos + axisPixWidth
                    rollerLine.Location.Width = axisPixWidth
                Else
                    rollerLabel.Location.AlignH = ZedGraph.AlignH.Right
                    rollerLabel.Location.X = rollerPos - axisPixWidth
                    rollerLine.Location.Width = -axisPixWidth
                End If

                zedGraphControl.GraphPane.GraphObjList.Add(rollerLabel)
                zedGraphControl.GraphPane.GraphObjList.Add(rollerLine)

            Next

        End If

        Return zedGraphControl

    End Function

    ''' <summary>
    ''' Puts every device series of every visible MultiReport into one pane. Colours continue across
    ''' reports through compNo, and each legend entry adds the report's unit. This chart gets no
    ''' limit bars and no labels, only the optional roller.
    ''' </summary>
    Private Function CreateCombinedReportZedGraphCombined(ByVal reps As List(Of MultiReport), ByVal chartWidth As Double, ByVal chartHeight As Double) As ZedGraph.ZedGraphControl

        Dim zedGraphControl = New ZedGraph.ZedGraphControl

        'mit Größe definieren
        Using grfx = zedGraphControl.CreateGraphics()
            zedGraphControl.MasterPane.ReSize(grfx, New Drawing.RectangleF(0, 0, chartWidth * 4, chartHeight * 4))
        End Using

        'Extrahieren der Unit für Anzeige in der Legende im Titel
        Dim compNo As Integer = 0
        For Each aReport In reps
            For Each valDat In aReport.SummaryValueData
                Dim deviceInfo = GetHeaderInfo(aReport.HeaderDict(valDat))

                'Punkte für Command erzeugen
                Dim pointsL As New ZedGraph.PointPairList

                For Each timeval In valDat.Data
                    pointsL.Add(timeval.TimeStamp.ToOADate, timeval.Value)
                Next


                'Farbigkeit aus der ValueData-Liste ableiten, wenn die compNo noch nicht rangebracht wurde.
                Dim num = Array.IndexOf(aReport.SummaryValueData, valDat) + compNo
                ' The index is offset by the series counted in earlier reports: a first report
                ' with 3 devices uses colours 0 to 2, and the next report starts at 3.
                Dim curveColor As Drawing.Color = ChartColors(num Mod ChartColors.Length)
                ' The legend shows 'name [serial] [unit]', with the unit from the brackets in the
                ' report's value name.
                With zedGraphControl.GraphPane.AddCurve(String.Format("{0} [{1}] [{2}]", deviceInfo.DeviceName, deviceInfo.DeviceSerialNr,
                                                                      GetUnit(aReport.ValueName)), pointsL, curveColor, ZedGraph.SymbolType.None).Line
                    .Width = 5
                End With

            Next
            ' Advances the colour offset by this report's series count, visible or not.
            compNo += aReport.SummaryValueData.Length
        Next

        'Fonts vergrößern
        zedGraphControl.GraphPane.IsFontsScaled = False
        With zedGraphControl.GraphPane.XAxis.Scale.FontSpec
            .Size = .Size * 2
        End With
        With zedGraphControl.GraphPane.YAxis.Scale.FontSpec
            .Size = .Size * 2
        End With
        With zedGraphControl.GraphPane.Legend.FontSpec
            .Size = .Size * 2
        End With

        '' Eigenschaften des Diagramms festlegen
        With zedGraphControl.GraphPane
            .Fill = New ZedGraph.Fill(Drawing.Color.White, Drawing.Color.LightGray, 45.0F)
            .Border.IsVisible = False
            ' The legend is always shown, since curves of different values share the pane.
            .Legend.IsVisible = True
            .Title.IsVisible = False

            .XAxis.MajorGrid.IsVisible = True
            .XAxis.Type = ZedGraph.AxisType.Date
            .XAxis.Title.IsVisible = False

            .YAxis.MajorGrid.IsVisible = True
            .YAxis.Title.IsVisible = False


            zedGraphControl.RestoreScale(zedGraphControl.GraphPane)

            ' second X-Axis -> no Format.Auto, damit die Skalierungen stimmen
            .X2Axis.Scale.FormatAuto = False
            Dim minTime As Double = Double.MaxValue
            Dim maxTime As Double = Double.MinValue

            For Each currcurveItem In zedGraphControl.GraphPane.CurveList
                If currcurveItem.Points.Count > 0 Then
                    minTime = Math.Min(minTime, currcurveItem.Points(0).X)
                    maxTime = Math.Max(maxTime, currcurveItem.Points(currcurveItem.Points.Count - 1).X)
                End If
            Next

            Dim timeDiff = maxTime - minTime

            Dim minDate = Math.Floor(minTime)
            Dim maxDate = Math.Floor(maxTime)
            If timeDiff < (1 / 72) Then
                'Spanne kleiner 20 Minuten -> Sekunden-Format
                .XAxis.Scale.Format = "T" 'd = HH:mm:ss
                .XAxis.Scale.MajorUnit = ZedGraph.DateUnit.Minute
                .XAxis.Scale.MajorStep = 1
                .XAxis.Scale.MinorUnit = ZedGraph.DateUnit.Second
                .XAxis.Scale.MinorStep = 10
            ElseIf minDate = maxDate Then
                .XAxis.Scale.Format = "t"
                .XAxis.Scale.MajorUnit = ZedGraph.DateUnit.Hour
                .XAxis.Scale.MajorStep = 1
                .XAxis.Scale.MinorUnit = ZedGraph.DateUnit.Minute
                .XAxis.Scale.MinorStep = 5
            ElseIf timeDiff < 20 Then
                .XAxis.Scale.Format = "G" 'd = dd.MM.yyyy HH:mm:ss
            Else
                .XAxis.Scale.Format = "d" 'd = dd.MM.yyyy
            End If


            ' Fixes the x range to the earliest and latest end points over all reports.
            .XAxis.Scale.Min = minTime
            .XAxis.Scale.Max = maxTime
        End With

        'Monitor?
        If (_Options.ShowRoller And Not _Options.RollerPos = Nothing) Then
            Dim currXWidth = zedGraphControl.GraphPane.XAxis.Scale.Max - zedGraphControl.GraphPane.XAxis.Scale.Min
            Dim currYHeight = zedGraphControl.GraphPane.YAxis.Scale.Max - zedGraphControl.GraphPane.YAxis.Scale.Min

            'Für die Pfeile die XY-Pixelbreite und -höhe bestimmen
            Dim chartRec = zedGraphControl.GraphPane.Chart.Rect
            Dim fleche = 0.05 * chartRec.Height
            Dim axisPixWidth = fleche / chartRec.Width
            Dim axisPixHeight = fleche / chartRec.Height


            'FontHeight skalieren
            Dim cFontHeight = 30


            'Alle Elemente oben
            Dim line As New ZedGraph.LineObj(0, 0, 0, 0)
            line.Location.CoordinateFrame = ZedGraph.CoordType.XScaleYChartFraction
            line.Location.AlignH = ZedGraph.AlignH.Center
            line.Line.Width = 2.5
            line.Location.X = _Options.RollerPos.ToOADate
            line.Location.Y = 0
            line.Location.Height = 1
            zedGraphControl.GraphPane.GraphObjList.Add(line)

            Dim rollerLabel As New ZedGraph.TextObj(String.Format("{0:G}", _Options.RollerPos), 0, 0)
            rollerLabel.FontSpec.Fill.Color = Drawing.Color.LightYellow
            rollerLabel.FontSpec.Size = CSng(cFontHeight)
            rollerLabel.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
            rollerLabel.Location.AlignV = ZedGraph.AlignV.Bottom
            rollerLabel.Location.Y = 1 - axisPixHeight
            Dim rollerPos As Double
            Dim rollerLine As New ZedGraph.LineObj(0, 0, 0, 0)
            rollerLine.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
            rollerLine.Line.Width = 2.5
            rollerLine.Location.Height = -axisPixHeight
            rollerLine.Location.Y = 1
            rollerPos = (_Options.RollerPos.ToOADate - zedGraphControl.GraphPane.XAxis.Scale.Min) / currXWidth
            rollerLine.Location.X = rollerPos

            If rollerPos <= 0.5 Then
                rollerLabel.Location.AlignH = ZedGraph.AlignH.Left
                rollerLabel.Location.X = rollerPos + axisPixWidth
                rollerLine.Location.Width = axisPixWidth
            Else
                rollerLabel.Location.AlignH = ZedGraph.AlignH.Right
                rollerLabel.Location.X = rollerPos - axisPixWidth
                rollerLine.Location.Width = -axisPixWidth
            End If

            zedGraphControl.GraphPane.GraphObjList.Add(rollerLabel)
            zedGraphControl.GraphPane.GraphObjList.Add(rollerLine)


            'Alle Werteelemente oben
            Dim currDiff As Double = Double.MaxValue
            Dim currValue As Single = Single.NaN
            ' Nearest readings from all series of all reports are gathered; duplicates appear
            ' once.
            Dim valList As New List(Of Single)
            For Each rep In reps
                For Each valDat In rep.SummaryValueData
                    currDiff = Double.MaxValue
                    currValue = Single.NaN
                    For Each myPoint In valDat.Data
                        Dim myDiff As Double = Math.Abs(myPoint.TimeStamp.ToOADate - _Options.RollerPos.ToOADate)
                        If myDiff < currDiff Then
                            currDiff = myDiff
                            currValue = myPoint.Value
                        End If
                        If myDiff = 0 Then Exit For
                    Next
                    If Not Single.IsNaN(currValue) AndAlso Not valList.Contains(currValue) Then valList.Add(currValue)

                Next
            Next

            For Each val As Single In valList
                'es wurde ein Wert gefunden

                Dim yValuePos = 1 - (val - zedGraphControl.GraphPane.YAxis.Scale.Min) / currYHeight

                ' The value is printed without a unit, since the series may come from different
                ' values.
                rollerLabel = New ZedGraph.TextObj(val.ToString, 0, 0)
                rollerLabel.FontSpec.Fill.Color = Drawing.Color.LightYellow
                rollerLabel.FontSpec.Size = CSng(cFontHeight)
                rollerLabel.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
                rollerLabel.Location.AlignV = ZedGraph.AlignV.Bottom
                rollerLabel.Location.Y = yValuePos - axisPixHeight
                rollerLine = New ZedGraph.LineObj(0, 0, 0, 0)
                rollerLine.Location.CoordinateFrame = ZedGraph.CoordType.ChartFraction
                rollerLine.Line.Width = 2.5
                rollerLine.Location.Height = -axisPixHeight
                rollerLine.Location.X = rollerPos
                rollerLine.Location.Y = yValuePos

                If rollerPos <= 0.5 Then
                    rollerLabel.Location.AlignH = ZedGraph.AlignH.Left
                    rollerLabel.Location.X = rollerPos + axisPixWidth
                    rollerLine.Location.Width = axisPixWidth
                Else
                    rollerLabel.Location.AlignH = ZedGraph.AlignH.Right
                    rollerLabel.Location.X = rollerPos - axisPixWidth
                    rollerLine.Location.Width = -axisPixWidth
                End If

                zedGraphControl.GraphPane.GraphObjList.Add(rollerLabel)
                zedGraphControl.GraphPane.GraphObjList.Add(rollerLine)

            Next
        End If

        Return zedGraphControl

    End Function

    ''' <summary>
    ''' Combined counterpart of CreateSingleReportTable for a MultiReport. It uses the same block
    ''' layout and merges, but has no interval row, so a block with samples has 9 rows, or 10 with
    ''' MKT. The sizes are Doubles, so the image keeps the caller's exact values.
    ''' </summary>
    Private Sub CreateCombinedReportTable(ByVal table As Table, ByVal rep As CombinedDataReport, ByVal valDat As MultiReport, ByVal imgFile As String, ByVal imgWidth As Double, ByVal imgHeight As Double, ByVal staTextHeight As Integer)
        Dim valNum = rep.Reports.IndexOf(valDat)

        Dim baseColumn As Integer = 0
        Dim imageColumn As Integer = 1
        Dim nameColumn As Integer = 2
        Dim valueColumn As Integer = 3


        Dim starRow As Row = table.AddRow()
        Dim baseRowNr As Integer = starRow.Index

        starRow(baseColumn).Format.Alignment = ParagraphAlignment.Center
        starRow(baseColumn).AddParagraph().Format.Font.Size = 3

        If Not _Options.CombinedMode Then

            ' The value name is printed only when each entry has its own chart.
            Dim headerPara As Paragraph = starRow(baseColumn).AddParagraph(valDat.ValueName)
            headerPara.Format.Font.Size = 12
            headerPara.Format.Font.Bold = True

            starRow(baseColumn).AddParagraph().Format.Font.Size = 3

        End If


        ' The image width also sets column 0's width; entries without an image leave the column as
        ' set by an earlier block.
        If Not String.IsNullOrEmpty(imgFile) Then
            Dim imgSum = starRow(baseColumn).AddParagraph().AddImage(ReportImage.FromFile(imgFile))
            imgSum.Width = imgWidth * 1.0
            imgSum.Height = imgHeight * 1.0
            table.Columns(baseColumn).Width = imgWidth
        End If


        'Statistiktitel ausgeben
        Dim statText = GetStatisticTitleText()
        If _Options.CombinedMode Then
            statText = String.Format("{0} {1}", statText, GetUnit(valDat.ValueName))
        End If
        starRow(nameColumn).AddParagraph().AddFormattedText(statText, TextFormat.Bold)
        starRow(nameColumn).MergeRight = 1
        starRow(nameColumn).Format.Alignment = ParagraphAlignment.Center

        starRow = table.AddRow()
        starRow.Format.Font.Size = staTextHeight
        starRow(nameColumn).AddParagraph(GetStatisticCountText())
        starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
        starRow(valueColumn).AddParagraph(valDat.Statistics.Count.ToString)
        starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right

        ' Without samples, only the count row follows the title.
        If valDat.Statistics.Count > 0 Then
            starRow = table.AddRow()
            starRow.Format.Font.Size = staTextHeight
            starRow(nameColumn).AddParagraph(GetStatisticBeginText())
            starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
            starRow(valueColumn).AddParagraph(valDat.Statistics.FirstValueTimestamp.ToString)
            starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right

            starRow = table.AddRow()
            starRow.Format.Font.Size = staTextHeight
            starRow(nameColumn).AddParagraph(GetStatisticEndText())
            starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
            starRow(valueColumn).AddParagraph(valDat.Statistics.LastValueTimestamp.ToString)
            starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right

            starRow = table.AddRow()
            starRow.Format.Font.Size = staTextHeight
            starRow(nameColumn).AddParagraph(GetStatisticMinText())
            starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
            starRow(valueColumn).AddParagraph(String.Format("{0:0.00}{1}{2}{3}", valDat.Statistics.Min.Value, GetUnit(valDat.ValueName), Environment.NewLine, valDat.Statistics.Min.TimeStamp))

            starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right

            starRow = table.AddRow()
            starRow.Format.Font.Size = staTextHeight
            starRow(nameColumn).AddParagraph(GetStatisticMaxText())
            starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
            starRow(valueColumn).AddParagraph(String.Format("{0:0.00}{1}{2}{3}", valDat.Statistics.Max.Value, GetUnit(valDat.ValueName), Environment.NewLine, valDat.Statistics.Max.TimeStamp))
            starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right

            starRow = table.AddRow()
            starRow.Format.Font.Size = staTextHeight
            starRow(nameColumn).AddParagraph(GetStatisticAvgText())
            starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
            starRow(valueColumn).AddParagraph(String.Format("{0:0.000}{1}", valDat.Statistics.Avg, GetUnit(valDat.ValueName)))
            starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right


            starRow = table.AddRow()
            starRow.Format.Font.Size = staTextHeight
            starRow(nameColumn).AddParagraph(GetStatisticDeviationText())
            starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
            starRow(valueColumn).AddParagraph(String.Format("{0:0.000}{1}", valDat.Statistics.Deviation, GetUnit(valDat.ValueName)))
            starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right


            If Not Single.IsNaN(CSng(valDat.Statistics.MKT)) Then
                starRow = table.AddRow()
                starRow.Format.Font.Size = staTextHeight
                starRow(nameColumn).AddParagraph(GetStatisticMKTText())
                starRow(nameColumn).VerticalAlignment = VerticalAlignment.Center
                starRow(valueColumn).AddParagraph(String.Format("{0:0.000}{1}", valDat.Statistics.MKT, GetUnit(valDat.ValueName)))
                starRow(valueColumn).Format.Alignment = ParagraphAlignment.Right
            End If
        End If

        starRow = table.AddRow()
        starRow(nameColumn).MergeRight = 1
        ' The merge spans from the block's first row to its last row.
        table(baseRowNr, 0).MergeDown = table.Rows.Count - 1 - baseRowNr
        table(baseRowNr, imageColumn).MergeDown = table(baseRowNr, 0).MergeDown

        table(baseRowNr, nameColumn).Borders.Top.Width = 1.2
        table(table.Rows.Count - 1, nameColumn).Borders.Bottom.Width = 1.2

    End Sub


#End Region

#Region "Image and File Functions"

    ''' <summary>
    ''' Values read from a file header by GetHeaderInfo. Fields that stay unset are Nothing, or the
    ''' zero TimeSpan for Interval.
    ''' </summary>
    Public Class HeaderInfo
        Public DeviceName As String
        Public DeviceSerialNr As String
        Public Interval As TimeSpan
    End Class

    ''' <summary>
    ''' Scans the header lines for section markers. The line after '[#I]' gives the device name. In
    ''' a '[#S]' section, the text after '=' two lines on gives the serial, the line four lines on
    ''' gives the interval, and a 'Sample_Rate=' line three lines on is the fallback. A later
    ''' section overwrites what an earlier one set.
    ''' </summary>
    Private Function GetHeaderInfo(ByVal headerLines As String()) As HeaderInfo
        Dim myHeaderInfo As New HeaderInfo
        Try

            For i = 0 To headerLines.Length - 1
                'Find Information about the Device
                If headerLines(i).StartsWith("[#I]") Then
                    ' The whole next line, trimmed, is taken as the device name.
                    myHeaderInfo.DeviceName = headerLines(i + 1).Trim
                End If

                'Find Information about the Probe
                If headerLines(i).StartsWith("[#P]") Then
                End If

                'Find Information about the Sensor
                If headerLines(i).StartsWith("[#S]") Then
                    Dim mySplit = headerLines(i + 1).Split(New Char() {CChar("=")})
                    mySplit = headerLines(i + 2).Split(New Char() {CChar("=")})
                    ' Only the part between the first '=' and any following '=' is used, so
                    ' 'Serial=123' yields '123'.
                    If mySplit.Length > 1 Then myHeaderInfo.DeviceSerialNr = mySplit(1).Trim
                    mySplit = headerLines(i + 4).Split(New Char() {CChar("=")})
                    If mySplit.Length > 1 Then
                        ' TimeSpan.Parse reads, for example, '00:05:00' as five minutes.
                        myHeaderInfo.Interval = TimeSpan.Parse(mySplit(1).Trim)
                    ElseIf headerLines(i + 3).StartsWith("Sample_Rate=") Then
                        mySplit = headerLines(i + 3).Split(New Char() {CChar("=")})
                        myHeaderInfo.Interval = TimeSpan.Parse(mySplit(1).Trim)
                    End If

                End If

            Next
            Return myHeaderInfo
        Catch ex As Exception
            ' Any exception returns the HeaderInfo filled so far. This includes a
            ' section marker too close to the end of the array and an interval TimeSpan.Parse
            ' cannot read.
            Return myHeaderInfo
        End Try
    End Function

    ''' <summary>
    ''' Shades the area above an upper limit in translucent red. When the limit is not strictly
    ''' inside the current y range, the scale is widened by one major step.
    ''' </summary>
    Private Sub AddUpperLimitBar(ByVal zgc As ZedGraph.ZedGraphControl, ByVal limit As Single)

        Dim currMax As Double = zgc.GraphPane.YAxis.Scale.Max
        Dim currMin As Double = zgc.GraphPane.YAxis.Scale.Min
        Dim deltaMax As Double
        Dim deltaMin As Double


        ' Example: max 30, step 5, limit 30 makes Max 35. Automatic scaling is switched off for
        ' that end so the value is kept.
        If currMax <= limit Then
            deltaMax = zgc.GraphPane.YAxis.Scale.MajorStep
            zgc.GraphPane.YAxis.Scale.MaxAuto = False
            zgc.GraphPane.YAxis.Scale.Max = limit + deltaMax
            currMax = limit + deltaMax
        End If

        ' A limit at or below the current minimum also pulls the minimum down to one step below
        ' the limit.
        If currMin >= limit Then
            deltaMin = -1 * zgc.GraphPane.YAxis.Scale.MajorStep

            zgc.GraphPane.YAxis.Scale.MinAuto = False
            zgc.GraphPane.YAxis.Scale.Min = limit + deltaMin
        End If

        ' The top of the band is four times the current max, rounded up. With max 30 and a limit
        ' of 25, the box top is 120 and its height 120 - 25 = 95, covering 25 up to 120; clipping
        ' cuts it off at the chart edge.
        Dim xMax As Double = Math.Ceiling(currMax * 4)
        ' Horizontally, the box starts at the smallest OLE date and is as wide as the largest one,
        ' so it covers any time on the axis.
        Dim myBarObj As ZedGraph.BoxObj = New ZedGraph.BoxObj(DateTime.MinValue.ToOADate, xMax, DateTime.MaxValue.ToOADate, xMax - limit)

        ' An alpha of 31 out of 255 keeps the red translucent over the gradient background.
        myBarObj.Fill = New ZedGraph.Fill(System.Drawing.Color.FromArgb(31, 255, 0, 0))
        myBarObj.Border.IsVisible = False
        myBarObj.Location.CoordinateFrame = ZedGraph.CoordType.AxisXYScale
        ' Drawn behind the axis so that grid and curves stay on top.
        myBarObj.ZOrder = ZedGraph.ZOrder.D_BehindAxis
        myBarObj.IsClippedToChartRect = True

        zgc.GraphPane.GraphObjList.Add(myBarObj)

        ' Recomputes the axes after the manual min and max changes.
        zgc.AxisChange()
    End Sub

    ''' <summary>
    ''' This is the mirror of AddUpperLimitBar. The band lies between the limit and a point well
    ''' below currMin, and the scale is widened by one major step when the limit reaches past the current
    ''' range.
    ''' </summary>
    Private Sub AddLowerLimitBar(ByVal zgc As ZedGraph.ZedGraphControl, ByVal limit As Single)

        Dim currMin As Double = zgc.GraphPane.YAxis.Scale.Min
        Dim currMax As Double = zgc.GraphPane.YAxis.Scale.Max
        Dim deltaMax As Double
        Dim deltaMin As Double


        ' Example: min 0, step 5, limit 0 makes Min -5. currMin follows, so the band below is
        ' computed from the new minimum.
        If currMin >= limit Then
            deltaMin = -1 * zgc.GraphPane.YAxis.Scale.MajorStep

            zgc.GraphPane.YAxis.Scale.MinAuto = False
            zgc.GraphPane.YAxis.Scale.Min = limit + deltaMin
            currMin = limit + deltaMin
        End If


        ' A limit at or above the current max also raises the max by one step above the limit.
        If currMax <= limit Then
            deltaMax = zgc.GraphPane.YAxis.Scale.MajorStep

            zgc.GraphPane.YAxis.Scale.MaxAuto = False
            zgc.GraphPane.YAxis.Scale.Max = limit + deltaMax
        End If


        ' The bottom of the band lies far below the range: with min -5 and max 30 it is floor(-5 -
        ' (5 + 35) * 4) = -165.
        Dim xMax As Double = Math.Floor(currMin - (Math.Abs(currMin) + Math.Abs(currMax - currMin)) * 4)

        ' The box top is at the limit and its height is the limit minus the bottom, so with limit
        ' 0 it runs from 0 down to -165.
        Dim myBarObj As ZedGraph.BoxObj = New ZedGraph.BoxObj(DateTime.MinValue.ToOADate, limit, DateTime.MaxValue.ToOADate, limit - xMax)

        myBarObj.Fill = New ZedGraph.Fill(System.Drawing.Color.FromArgb(31, 255, 0, 0))
        myBarObj.Border.IsVisible = False
        myBarObj.Location.CoordinateFrame = ZedGraph.CoordType.AxisXYScale
        myBarObj.ZOrder = ZedGraph.ZOrder.D_BehindAxis
        myBarObj.IsClippedToChartRect = True

        zgc.GraphPane.GraphObjList.Add(myBarObj)


        zgc.AxisChange()
    End Sub

    ''' <summary>
    ''' Lays the pane out again at four times the given size, writes it to a new temp file as a JPEG
    ''' at quality 100, records the file for later deletion and disposes the control. The returned
    ''' path is what the table places.
    ''' </summary>
    Private Function SaveZedGraphToImage(ByVal imgWidth As Double, ByVal imgHeight As Double, ByVal zgc As ZedGraph.ZedGraphControl) As String

        'mit Größe definieren
        Using grfx = zgc.CreateGraphics()
            ' Same 4x factor as when the chart was built, so fonts and positions keep their
            ' proportions.
            zgc.MasterPane.ReSize(grfx, New Drawing.RectangleF(0, 0, imgWidth * 4, imgHeight * 4))
        End Using

        ' GetTempFileName creates a uniquely named empty file, which the JPEG then overwrites.
        Dim tmpCharFile As String = System.IO.Path.GetTempFileName
        _TempFiles.Add(tmpCharFile)
        ' Finds the JPEG codec entry by its format GUID.
        Dim jgpEncoder As System.Drawing.Imaging.ImageCodecInfo = GetEncoder(Drawing.Imaging.ImageFormat.Jpeg)
        Dim myEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
        Dim myEncoderParameters = New System.Drawing.Imaging.EncoderParameters(1)
        Dim myEncoderParameter = New System.Drawing.Imaging.EncoderParameter(myEncoder, 100L)
        myEncoderParameters.Param(0) = myEncoderParameter

        ' GetImage renders the pane into a bitmap, which is disposed right after saving.
        Using chartImage = zgc.MasterPane.GetImage
            chartImage.Save(tmpCharFile, jgpEncoder, myEncoderParameters)
        End Using
        ' The control is disposed here, so callers must not use it after this returns.
        zgc.Dispose()

        Return tmpCharFile
    End Function

    ''' <summary>
    ''' Linear search of the installed image codecs by format GUID; Nothing when none matches.
    ''' </summary>
    Private Function GetEncoder(ByVal imageFormat As System.Drawing.Imaging.ImageFormat) As System.Drawing.Imaging.ImageCodecInfo
        Dim codecs() = System.Drawing.Imaging.ImageCodecInfo.GetImageDecoders()

        For Each codec In codecs
            If codec.FormatID = imageFormat.Guid Then
                Return codec
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Renders the document to PDF and forbids assembling, modifying and annotating. It sets an
    ''' owner password derived from the licence key, saves the file to SavePath and optionally opens
    ''' it. The chart images are deleted only after rendering, since the renderer reads them from
    ''' disk.
    ''' </summary>
    Private Sub SaveReportToPDF(ByVal doc As Document)
        'Report rendern
        Dim renderer2Pdf As New PdfDocumentRenderer(True)
        renderer2Pdf.Document = doc
        renderer2Pdf.RenderDocument()

        'einige Security-Settings
        renderer2Pdf.PdfDocument.SecuritySettings.PermitAssembleDocument = False
        ' The permissions are set on the rendered PdfDocument before it is saved.
        renderer2Pdf.PdfDocument.SecuritySettings.PermitModifyDocument = False
        renderer2Pdf.PdfDocument.SecuritySettings.PermitAnnotations = False
        ' Formatted with at least five digits: 42 becomes '00042'.
        renderer2Pdf.PdfDocument.SecuritySettings.OwnerPassword = IniFile.StrLiscense.lLiscenseKey.ToString("00000")

        'Report anzeigen
        Try
            ' An error while saving or opening is only shown in a message box; the cleanup below
            ' still runs.
            renderer2Pdf.PdfDocument.Save(_Options.SavePath)
            ' Opens the file with the program associated with it, when AutoOpen is set.
            If _Options.AutoOpen Then Process.Start(_Options.SavePath)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        'temporäre Diagrammbilder entfernen
        For Each tmpFile In _TempFiles
            ' Each deletion is tried on its own, so one locked file does not stop the rest.
            Try
                System.IO.File.Delete(tmpFile)
            Catch ex As Exception
            End Try
        Next
        ' The list is emptied, so a later report does not try to delete these files again.
        _TempFiles.Clear()
    End Sub

    ''' <summary>
    ''' Mails the saved PDF when SendMail is on and there are receivers. With SMTP it sends one
    ''' message per receiver; otherwise it uses the RoMapi class on the main form's thread, with all
    ''' receivers in one message. SMTP failures log a localized text, and other errors log the
    ''' exception.
    ''' </summary>
    Private Sub SendPDFasMail()
        Try
            ' Returns without doing anything when mailing is off.
            If Not _Options.SendMail Then Exit Sub
            ' A missing or empty receiver list also skips mailing.
            If _Options.MailReceivers Is Nothing OrElse _Options.MailReceivers.Count <= 0 Then Exit Sub

            ' The mail server settings come from the main form's alarm settings.
            Dim mSett = DirectCast(frmMain.GetMainRef, frmMain).Alarm.Settings.EmailSettings

            'entweder per SMTP
            If mSett.EnableSMTP Then
                'neue SMTP-Verbindung aufbauen
                Using cClient As New System.Net.Mail.SmtpClient
                ' 'server:587' splits into host 'server' and port 587. Without a colon the client
                ' keeps its default port.
                If mSett.ServerName.Contains(":") Then
                    cClient.Host = mSett.ServerName.Split(CChar(":"))(0)
                    cClient.Port = CInt(mSett.ServerName.Split(CChar(":"))(1))
                Else
                    cClient.Host = mSett.ServerName
                End If

                cClient.EnableSsl = mSett.EnableSsl
                ' Each send waits at most 10000 ms.
                cClient.Timeout = 10000 '10s

                ' Credentials are set only when a user name is configured.
                If Not String.IsNullOrEmpty(mSett.UserName) Then cClient.Credentials = New System.Net.NetworkCredential(mSett.UserName, mSett.DecPassword)
                ' send to all Addresses
                For Each item In _Options.MailReceivers
                    ' One message per receiver, each with the PDF attached and the report title as
                    ' subject. A failure stops the remaining sends.
                    Using mailMsg As New System.Net.Mail.MailMessage
                        mailMsg.From = New System.Net.Mail.MailAddress(mSett.SenderAddress)
                        mailMsg.Subject = _Options.Title
                        mailMsg.To.Add(item)
                        ' The attachment is read from SavePath, so SaveReportToPDF must have
                        ' written the file first.
                        mailMsg.Attachments.Add(New System.Net.Mail.Attachment(_Options.SavePath))
                        cClient.Send(mailMsg)
                    End Using
                Next
                End Using

            Else
                'oder per Collaboration
                DirectCast(frmMain.GetMainRef, frmMain).BeginInvoke(Sub()
                                                                         ' BeginInvoke queues this on the main form's thread
                                                                         ' and returns at once, so errors here are logged
                                                                         ' inside the lambda and never reach the handlers
                                                                         ' below.
                                                                         Try
                                                                             Dim cMapi = New CSharpClasses.RoMapi
                                                                             cMapi.Logon(IntPtr.Zero)
                                                                             For Each addy In _Options.MailReceivers
                                                                                 cMapi.AddRecip(addy, Nothing, False)
                                                                             Next
                                                                             cMapi.Attach(_Options.SavePath)
                                                                             cMapi.Send(_Options.Title, "")
                                                                             cMapi.Logoff()
                                                                         Catch ex As Exception
                                                                             Var.Event_Logg(ex)
                                                                         End Try
                                                                     End Sub)
            End If

        Catch ex As System.Net.Mail.SmtpException
            ' An SMTP failure logs a localized message rather than the exception details.
            Var.Event_Logg(Var.INI.ReadLanguageFile("[form.Alarm]", "000321"), "")
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try

    End Sub

#End Region

#Region "Subfunctions"
    ''' <summary>
    ''' Keeps the report's order and drops values whose names are listed in HideValues.
    ''' </summary>
    Private Function GetFilteredSummaryValueData(ByVal rep As SingleReport) As List(Of ValueData)
        Dim sumVals As New List(Of ValueData)

        For Each valDat In rep.SummaryValueData
            If Not _Options.HideValues.Contains(valDat.ValueName) Then
                sumVals.Add(valDat)
            End If
        Next

        Return sumVals
    End Function

    ''' <summary>
    ''' Same filter for combined reports, matched on each MultiReport's value name.
    ''' </summary>
    Private Function GetFilteredSummaryValueData(ByVal rep As CombinedDataReport) As List(Of MultiReport)
        Dim sumVals As New List(Of MultiReport)

        For Each valDat In rep.Reports
            If Not _Options.HideValues.Contains(valDat.ValueName) Then
                sumVals.Add(valDat)
            End If
        Next

        Return sumVals
    End Function

    ''' <summary>
    ''' Returns the text between the last '[' and the last ']' of a value name: 'Temp [°C]' gives
    ''' '°C'.
    ''' </summary>
    Private Function GetUnit(ByVal valueName As String) As String
        Dim Unit As String = ""
        ' Without a '[' this becomes 0, and without a ']' the end is -1.
        Dim startBrace = valueName.LastIndexOf("[") + 1
        Dim endBrace = valueName.LastIndexOf("]")
        ' A name without brackets, or with ']' before '[', returns an empty string.
        If endBrace > startBrace Then
            Unit = valueName.Substring(startBrace, endBrace - startBrace)
        End If
        Return Unit
    End Function

    ''' <summary>
    ''' Each of these helpers returns a localized text read by a fixed key from the report form's
    ''' section of the language file.
    ''' </summary>
    Private Shared Function GetStatisticTitleText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000100")
    End Function
    Private Shared Function GetStatisticCountText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000101")
    End Function
    Private Shared Function GetStatisticIntervalText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000108")
    End Function
    Private Shared Function GetStatisticBeginText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000102")
    End Function
    Private Shared Function GetStatisticEndText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000103")
    End Function
    Private Shared Function GetStatisticMinText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000104")
    End Function
    Private Shared Function GetStatisticMaxText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000105")
    End Function
    Private Shared Function GetStatisticAvgText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000106")
    End Function
    Private Shared Function GetStatisticDeviationText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000107")
    End Function
    Private Shared Function GetStatisticMKTText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000109")
    End Function
    Private Shared Function GetTitleFileNameText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000110")
    End Function
    Private Shared Function GetTitleDeviceText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000111")
    End Function
    Private Shared Function GetTitleSerialText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000112")
    End Function
    Private Shared Function GetFooterVersionText() As String
        ' The version label followed by the program version.
        Return String.Format("{0} {1}", Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000113"), Var.GetHW4Version)
    End Function
    Private Shared Function GetFooterValidatedText() As String
        ' The validation text wrapped in parentheses.
        Return String.Format("({0})", Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000114"))
    End Function
    Private Shared Function GetFooterUserText() As String
        ' The current user name in parentheses, without any lookup.
        Return String.Format("({0})", Var.sMeName)
    End Function
    Private Shared Function GetAlarmStatTitleText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000200")
    End Function
    Private Shared Function GetAlarmStatCountText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000201")
    End Function
    Private Shared Function GetAlarmStatAlarmText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000202")
    End Function
    Private Shared Function GetAlarmStatStartText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000203")
    End Function
    Private Shared Function GetAlarmStatDurationText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000204")
    End Function
    Private Shared Function GetAlarmStatMinValueText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000205")
    End Function
    Private Shared Function GetAlarmStatMaxValueText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000206")
    End Function
    Private Shared Function GetAlarmStatMinDurText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000207")
    End Function
    Private Shared Function GetAlarmStatMaxDurText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000208")
    End Function
    Private Shared Function GetAlarmStatAvgDurText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000209")
    End Function
    Private Shared Function GetAlarmStatTotDurText() As String
        Return Var.INI.ReadLanguageFile("[form.frmCreateReport]", "000210")
    End Function
#End Region

End Class

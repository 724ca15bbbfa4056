' Reads and writes the viewer's measurement text format: optional "[#L]" chart labels, "[#N]"
' notes, and one or more tables wrapped in "[#Tn]"/"[#/Tn]" markers when there is more than one.
' ShowTextFile parses a file into a new tab per table, a notes tab, list-view columns and rows,
' the Alerts/Status limit arrays used to colour cells, and the chart. SaveChartToFile writes the
' same sections back from the current labels, notes, stored header lines and list-view rows.
' lwDataTables, lwVirtualTables, txtDataHeader and TabPages are indexed in parallel, and the
' newest table always sits at their last index. GetHeaderInfo separately pulls device fields out
' of already read lines.
Partial Public Class frmViewData
    Inherits System.Windows.Forms.Form

#Region " Exportfunktionen ( WINWORD, EXCEL, PRINTER, ... ) "

    ''' <summary>
    ''' Writes labels first, then notes, then each table, which is the order ShowTextFile expects
    ''' when it reads the file back. The cursor is reset on both the success and the error path.
    ''' </summary>
    Private Sub SaveChartToFile(ByVal FileName As String)
        Dim b As Integer
        Dim i As Integer = 0
        Dim a, j, z As Integer
        Dim wr As System.IO.StreamWriter
        Dim fi As System.IO.FileInfo
        Dim Line As String
        Dim Item As ListViewItem

        Try
            Me.Cursor = Cursors.WaitCursor

            fi = New System.IO.FileInfo(FileName)
            ' Comparison binds tighter than And, so this is a bitwise test: True converts to -1,
            ' and the result is nonzero only when the ReadOnly flag is set and the file exists.
            If fi.Attributes And System.IO.FileAttributes.ReadOnly And fi.Exists = True Then
                MsgBox(INI.ReadLanguageFile("[form.frmViewData]", "003000"))
                Exit Sub
            End If

            ' Overwrites rather than appends, using the system default encoding, which is the same
            ' encoding ShowTextFile reads with.
            wr = New System.IO.StreamWriter(FileName, False, System.Text.Encoding.Default)

            ' The section header is "[#L]" plus a localized title; ShowTextFile collects every
            ' line from this marker up to the next "[#" marker and hands them to
            ' Chart1.ReadLabels.
            If Chart1.ChartLabels.LabelsCollection.Count > 0 Then
                wr.WriteLine("[#L][" + INI.ReadLanguageFile("[form.frmViewData]", "001012") + "]")
                For i = 0 To Chart1.ChartLabels.LabelsCollection.Count - 1
                    b = Chart1.ChartLabels(i).AttachMethodData.GroupIndex
                    j = Chart1.ChartLabels(i).AttachMethodData.SeriesIndex
                    ' Maps the attach target to a single code: SeriesIndex -1 with GroupIndex 1
                    ' gives -2, SeriesIndex -1 with any other group gives -1, a real series in
                    ' group 0 gives 0, and a real series in any other group gives 1.
                    If j = -1 Then
                        z = -1
                        If b = 1 Then z = -2
                    ElseIf b = 0 Then
                        z = 0
                    Else
                        z = 1
                    End If
                    wr.WriteLine("Index=" & z)
                    wr.WriteLine("Orientation=" & CInt(Chart1.ChartLabels(i).Compass))
                    wr.WriteLine("Text=" & Chart1.ChartLabels(i).Text)
                    ' X holds an OLE Automation date, so it is turned back into a Date and written
                    ' in general date format; Y is written with three decimals, for example 12.5
                    ' becomes "12.500".
                    wr.WriteLine("XPos=" & Format(Date.FromOADate(Chart1.ChartLabels(i).AttachMethodData.X), ""))
                    wr.WriteLine("YPos=" & Format(Chart1.ChartLabels(i).AttachMethodData.Y, "0.000"))
                    ' A blank line closes each label record.
                    wr.WriteLine("")
                Next
            End If

            'Notes
            If Not IsNothing(NotesText) AndAlso NotesText.Text <> "" Then
                ' The notes text follows the marker line verbatim; on load it is read until the
                ' next line that starts with "[#" or the end of the file.
                wr.WriteLine("[#N]" + INI.ReadLanguageFile("[form.frmViewData]", "001013"))
                wr.WriteLine(NotesText.Text)
                wr.WriteLine("")
            End If

            ' z is reused here as the table index, after serving as the label code above.
            For z = 0 To lwDataTables.Length - 1

                ' Table markers are written only when there are several tables. A single-table
                ' file therefore has no "[#T" lines, and on load its tab keeps the file name as
                ' its title.
                If lwDataTables.Length > 1 Then
                    ' Format(z + 1, "0") numbers tables from 1, so the first table is "[#T1]"; on
                    ' load that marker renames the existing tab instead of adding a new one.
                    wr.WriteLine("[#T" + Format(z + 1, "0") + "]")
                    wr.WriteLine(TabPages(z).Text)
                    wr.WriteLine("")
                End If

                ' These are the lines ShowTextFile stored from the table start through the "[#D]"
                ' line, so the channel blocks with their limits and the "[#D]" marker are written
                ' back unchanged.
                For i = 0 To txtDataHeader(z).Lines.Length - 1
                    wr.WriteLine(txtDataHeader(z).Lines(i))
                Next

                ' Sub-item 0 is not written. Fields 1 and 2 are always written, and 3 to 5 follow
                ' the column count: with 5 columns, sub-items 1 to 4 are written, and anything
                ' past sub-item 5 is never written.
                For Each Item In lwDataTables(z).Items
                    Line = Item.SubItems.Item(1).Text
                    Line = Line + vbTab + Item.SubItems.Item(2).Text
                    If lwDataTables(z).Columns.Count >= 4 Then
                        Line = Line + vbTab + Item.SubItems.Item(3).Text
                    End If
                    If lwDataTables(z).Columns.Count >= 5 Then
                        Line = Line + vbTab + Item.SubItems.Item(4).Text
                    End If
                    If lwDataTables(z).Columns.Count >= 6 Then
                        Line = Line + vbTab + Item.SubItems.Item(5).Text
                    End If
                    wr.WriteLine(Line)
                Next

                If lwDataTables.Length > 1 Then
                    wr.WriteLine("[#/T" + Format(z + 1, "0") + "]")
                    wr.WriteLine("")
                End If

            Next

            wr.Close()

            Me.Cursor = Cursors.Default

            ' Reached only when every write succeeded, so the unsaved-changes flag stays set if
            ' writing fails.
            AskToSaveCurrentFile = False

        Catch ex As Exception
            ' Errors are logged and not shown to the user.
            Event_Logg(ex.Message, ex.StackTrace)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Textfile"

    ''' <summary>
    ''' Scans all lines and keeps the last value found for each marker. Any exception, including a
    ''' marker on the last line with nothing after it, is logged and makes the function return
    ''' Nothing.
    ''' </summary>
    Private Function GetHeaderInfo(ByRef Lines() As String) As tsHeaderInfo

        Dim i As Integer
        Dim Parts() As String
        GetHeaderInfo = New tsHeaderInfo
        Try
            For i = 0 To Lines.Length - 1
                ' The marker line itself carries no value; the device name is the whole next line,
                ' trimmed.
                If Lines(i).StartsWith("[#I]") And Lines(i) > "" Then
                    GetHeaderInfo.DeviceName = Lines(i + 1).Trim
                End If
                If Lines(i).StartsWith("[#P]") And Lines(i) > "" Then
                    GetHeaderInfo.ProzessName = Lines(i + 1).Trim
                End If
                ' After "[#S]", lines i+1 and i+2 hold version and serial number after an "=",
                ' line i+3 is skipped, and line i+4 holds the interval. For example, a value part
                ' of "00:01:00" parses to one minute.
                If Lines(i).StartsWith("[#S]") And Lines(i) > "" Then
                    Dim SplitChar() As Char = {"="}
                    Parts = Lines(i + 1).Split(SplitChar)
                    GetHeaderInfo.DeviceVersion = Parts(1).Trim
                    Parts = Lines(i + 2).Split(SplitChar)
                    GetHeaderInfo.DeviceSerialNr = Parts(1).Trim
                    Parts = Lines(i + 4).Split(SplitChar)
                    GetHeaderInfo.Interval = TimeSpan.Parse(Parts(1).Trim)
                    ' The probe line is optional: it is read only if it exists and has an "=", so
                    ' a short "[#S]" block still yields a result.
                    If Lines.Length > i + 5 Then
                        Parts = Lines(i + 5).Split(SplitChar)
                        If Parts.Length > 1 Then
                            GetHeaderInfo.ProbeInfo = Parts(1).Trim
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            GetHeaderInfo = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Adds one tab per table and parses the file in a single forward pass. The Line buffer
    ''' collects the current table's header lines until "[#D]", after which the records, signature,
    ''' cell colouring and chart are handled and the buffer starts over. On any error the form is
    ''' closed.
    ''' </summary>
    Public Sub ShowTextFile(ByVal FileName As String)

        Dim sr As System.IO.StreamReader
        ' Header lines of the current table, indexed by LineNumber; grown on demand and reset
        ' after each table.
        Dim Line(50) As String
        Dim SplitChar() As Char
        Dim data() As String
        Dim tmp As String
        Dim i, j, k As Integer
        Dim Labels() As String
        Dim AskSaveFile As Boolean
        Dim AlarmnAktiv As Boolean
        Dim AdditionnAktiv As Boolean
        Dim MultiAktiv As Boolean
        Try
            Me.Cursor = Cursors.WaitCursor

            sr = New System.IO.StreamReader(FileName, System.Text.Encoding.Default)

            SplitChar = New Char() {"\"}

            ' The display name is the part after the last backslash, or the whole string if there
            ' is none.
            data = FileName.Split(SplitChar)

            Dim Dateiname As String = data(data.Length - 1)

            ' Only the first file loaded into the form sets the caption and CurrentFileName; later
            ' files only add tabs.
            If IsNothing(TabPages) Then
                Me.Text = INI.ReadLanguageFile("[form.frmViewData]", "000003") + " - " + Dateiname
                CurrentFileName = FileName
            End If

            ' The tab is added before parsing, so the "last index" used throughout refers to this
            ' file's first table.
            AddTabPage(Dateiname)

            ' Starts at -1 because each pass increments it before reading, so the first line lands
            ' in slot 0.
            Dim LineNumber As Integer = -1

            Do
                LineNumber += 1
                Line(LineNumber) = sr.ReadLine
                ' NUL characters are removed one at a time, so a line with several of them is
                ' fully cleaned before any marker test.
                While Line(LineNumber).IndexOf(ChrW(0)) > -1
                    Line(LineNumber) = Line(LineNumber).Remove(Line(LineNumber).IndexOf(ChrW(0)), 1)
                End While

                If Line(LineNumber).StartsWith("[#L]") And Line(LineNumber) > "" Then
                    ' The array is re-created for each "[#L]" block, so only the last block
                    ' reaches the chart, and it holds 101 lines at most.
                    ReDim Labels(100)
                    k = 0
                    '(War)Labels ausgeben
                    Do
                        ' Each label line reuses the same buffer slot, so labels never end up in
                        ' the stored header. The loop leaves the next "[#" marker in that slot for
                        ' the checks below to handle in this same pass.
                        Labels(k) = Line(LineNumber)
                        k += 1
                        Line(LineNumber) = sr.ReadLine
                    Loop While Not ((Line(LineNumber).StartsWith("[#") And Line(LineNumber) > ""))
                End If

                If Line(LineNumber).StartsWith("[#N]") And Line(LineNumber) > "" Then
                    ' The notes tab and its text box are created once per form; notes from later
                    ' files are appended to the same box.
                    If NotesTab Is Nothing Then
                        NotesText = New TextBox
                        NotesText.Multiline = True
                        NotesText.Dock = DockStyle.Fill
                        NotesText.ScrollBars = ScrollBars.Vertical
                        NotesTab = New TabPage(INI.ReadLanguageFile("[form.frmViewData]", "001013"))
                        NotesTab.Tag = "NOTE-TAB"
                        NotesTab.Controls.Add(NotesText)
                        TabControl1.Controls.Add(NotesTab)
                        mnuNotes.Checked = True
                    End If
                    ' Reads until a "[#" marker or the end of the stream. Like the labels loop, it
                    ' leaves the marker in the current slot so the following checks can process
                    ' it.
                    Do
                        Line(LineNumber) = sr.ReadLine
                        If (Line(LineNumber).StartsWith("[#") And Line(LineNumber) > "") Then Exit Do
                        NotesText.Text = NotesText.Text + Line(LineNumber) + vbNewLine
                    Loop Until sr.Peek = -1
                End If

                If Line(LineNumber).StartsWith("[#T") And Line(LineNumber) > "" Then
                    ' "[#T1]" renames the tab already created from the file name. Every other table
                    ' gets a new tab, and the legend is updated once a second tab exists.
                    If Line(LineNumber).StartsWith("[#T1]") Then
                        Line(LineNumber) = sr.ReadLine()
                        TabPages(0).Text = Line(LineNumber)
                    Else
                        Line(LineNumber) = sr.ReadLine()
                        AddTabPage(Line(LineNumber))
                        If TabPages.Length = 2 Then UpdateLegend()
                    End If
                    ' j counts the channel blocks of the new table. Restarting the buffer at slot
                    ' 0 means the stored header begins with the line after the table title.
                    j = 0
                    LineNumber = 0
                    Line(LineNumber) = sr.ReadLine()
                End If

                ' The block layout is: a name line, two limit lines for the top level, and then
                ' either three or four more limit lines or the next line of the file. Each limit
                ' line is "text=value".
                If Line(LineNumber).StartsWith("[#1]") And Line(LineNumber) > "" Then
                    Dim IsMultiSend1 As Boolean = False
                    Line(LineNumber + 1) = sr.ReadLine
                    ' Only the first line read in each pass was stripped of NUL above; here a NUL
                    ' in the channel name is shown as "°" instead.
                    Line(LineNumber + 1) = Line(LineNumber + 1).Replace(ChrW(0), "°")
                    Line(LineNumber + 2) = sr.ReadLine
                    Line(LineNumber + 3) = sr.ReadLine
                    Line(LineNumber + 4) = sr.ReadLine
                    ' A fourth line containing "=" means the block also carries mid and low limit
                    ' pairs, which take three more lines.
                    If Line(LineNumber + 4).Contains("=") Then
                        IsMultiSend1 = True
                        Line(LineNumber + 5) = sr.ReadLine
                        Line(LineNumber + 6) = sr.ReadLine
                        Line(LineNumber + 7) = sr.ReadLine
                    End If

                    SplitChar = New Char() {"="}
                    data = Line(LineNumber + 2).Split(SplitChar)
                    ' Alerts and Status are indexed as (channel, level, bound). Level 2 is
                    ' colour-coded high priority, 1 mid and 0 low; bound 0 is a lower limit tested
                    ' with <= and bound 1 an upper limit tested with >=.
                    Alerts(0, 2, 0) = RoVal(data(1))
                    ' A value of "-.-" disables that limit, so its Alerts entry is never compared.
                    Status(0, 2, 0) = If(data(1).Trim = "-.-", False, True)

                    SplitChar = New Char() {"="}
                    data = Line(LineNumber + 3).Split(SplitChar)
                    Alerts(0, 2, 1) = RoVal(data(1))
                    Status(0, 2, 1) = If(data(1).Trim = "-.-", False, True)

                    'Spalten in das Listview einfügen (1-Messwert)
                    lwDataTables(lwDataTables.Length - 1).Columns.Add(Line(LineNumber + 1).Replace("=", ""), 100, HorizontalAlignment.Center)
                    ' The same column is added to the visible and the virtual list view, so their
                    ' column indexes stay in step.
                    lwVirtualTables(lwDataTables.Length - 1).Columns.Add(Line(LineNumber + 1).Replace("=", ""), 100, HorizontalAlignment.Center)

                    ' A block with one limit level has no mid or low limits.
                    Status(0, 1, 0) = False : Status(0, 1, 1) = False : Status(0, 0, 0) = False : Status(0, 0, 1) = False
                    ' The mid pair comes from lines +4/+5 and the low pair from +6/+7; with a
                    ' single-level block, the four flags cleared just above stay False.
                    If IsMultiSend1 Then
                        If Line.Length > LineNumber + 3 Then

                            SplitChar = New Char() {"="}
                            data = Line(LineNumber + 4).Split(SplitChar)
                            Alerts(0, 1, 0) = RoVal(data(1))
                            Status(0, 1, 0) = If(data(1).Trim = "-.-", False, True)

                            SplitChar = New Char() {"="}
                            data = Line(LineNumber + 5).Split(SplitChar)
                            Alerts(0, 1, 1) = RoVal(data(1))
                            Status(0, 1, 1) = If(data(1).Trim = "-.-", False, True)


                        End If

                        If Line.Length > LineNumber + 5 Then

                            SplitChar = New Char() {"="}
                            data = Line(LineNumber + 6).Split(SplitChar)
                            Alerts(0, 0, 0) = RoVal(data(1))
                            Status(0, 0, 0) = If(data(1).Trim = "-.-", False, True)

                            SplitChar = New Char() {"="}
                            data = Line(LineNumber + 7).Split(SplitChar)
                            Alerts(0, 0, 1) = RoVal(data(1))
                            Status(0, 0, 1) = If(data(1).Trim = "-.-", False, True)

                        End If
                    End If
                    ' Single-level block: +4 lands on the line already read after the limits, so a
                    ' following "[#2]", "[#3]" or "[#D]" is handled in this same pass.
                    ' Multi-level: +7 lands on the last limit line, which matches no marker, so
                    ' the next pass reads fresh.
                    LineNumber = LineNumber + 3 + If(IsMultiSend1, 4, 1)
                    ' j ends up as the number of channel blocks in this table and sets the minimum
                    ' field count for a record.
                    j = j + 1
                    AlarmnAktiv = True
                End If

                ' Same layout as the first channel block, stored under channel index 1.
                If Line(LineNumber).StartsWith("[#2]") And Line(LineNumber) > "" Then
                    Dim IsMultiSend2 As Boolean = False
                    Line(LineNumber + 1) = sr.ReadLine
                    Line(LineNumber + 1) = Line(LineNumber + 1).Replace(ChrW(0), "°")
                    Line(LineNumber + 2) = sr.ReadLine
                    Line(LineNumber + 3) = sr.ReadLine
                    Line(LineNumber + 4) = sr.ReadLine
                    If Line(LineNumber + 4).Contains("=") Then
                        IsMultiSend2 = True
                        Line(LineNumber + 5) = sr.ReadLine
                        Line(LineNumber + 6) = sr.ReadLine
                        Line(LineNumber + 7) = sr.ReadLine
                    End If

                    SplitChar = New Char() {"="}
                    data = Line(LineNumber + 2).Split(SplitChar)
                    Alerts(1, 2, 0) = RoVal(data(1))
                    Status(1, 2, 0) = If(data(1).Trim = "-.-", False, True)

                    SplitChar = New Char() {"="}
                    data = Line(LineNumber + 3).Split(SplitChar)
                    Alerts(1, 2, 1) = RoVal(data(1))
                    Status(1, 2, 1) = If(data(1).Trim = "-.-", False, True)

                    'Spalten in das Listview einfügen (2 Messwert)
                    lwDataTables(lwDataTables.Length - 1).Columns.Add(Line(LineNumber + 1).Replace("=", ""), 100, HorizontalAlignment.Center)
                    lwVirtualTables(lwDataTables.Length - 1).Columns.Add(Line(LineNumber + 1).Replace("=", ""), 100, HorizontalAlignment.Center)

                    ' A block with one limit level has no mid or low limits.
                    Status(1, 1, 0) = False : Status(1, 1, 1) = False : Status(1, 0, 0) = False : Status(1, 0, 1) = False
                    If IsMultiSend2 Then
                        If Line.Length > LineNumber + 3 Then

                            SplitChar = New Char() {"="}
                            data = Line(LineNumber + 4).Split(SplitChar)
                            Alerts(1, 1, 0) = RoVal(data(1))
                            Status(1, 1, 0) = If(data(1).Trim = "-.-", False, True)

                            SplitChar = New Char() {"="}
                            data = Line(LineNumber + 5).Split(SplitChar)
                            Alerts(1, 1, 1) = RoVal(data(1))
                            Status(1, 1, 1) = If(data(1).Trim = "-.-", False, True)


                        End If

                        If Line.Length > LineNumber + 5 Then

                            SplitChar = New Char() {"="}
                            data = Line(LineNumber + 6).Split(SplitChar)
                            Alerts(1, 0, 0) = RoVal(data(1))
                            Status(1, 0, 0) = If(data(1).Trim = "-.-", False, True)

                            SplitChar = New Char() {"="}
                            data = Line(LineNumber + 7).Split(SplitChar)
                            Alerts(1, 0, 1) = RoVal(data(1))
                            Status(1, 0, 1) = If(data(1).Trim = "-.-", False, True)

                        End If
                    End If
                    LineNumber = LineNumber + 3 + If(IsMultiSend2, 4, 1)
                    j = j + 1
                    AdditionnAktiv = True
                End If

                ' Same layout again, stored under channel index 2.
                If Line(LineNumber).StartsWith("[#3]") And Line(LineNumber) > "" Then
                    Dim IsMultiSend3 As Boolean = False
                    Line(LineNumber + 1) = sr.ReadLine
                    Line(LineNumber + 1) = Line(LineNumber + 1).Replace(ChrW(0), "°")
                    Line(LineNumber + 2) = sr.ReadLine
                    Line(LineNumber + 3) = sr.ReadLine
                    Line(LineNumber + 4) = sr.ReadLine
                    If Line(LineNumber + 4).Contains("=") Then
                        IsMultiSend3 = True
                        Line(LineNumber + 5) = sr.ReadLine
                        Line(LineNumber + 6) = sr.ReadLine
                        Line(LineNumber + 7) = sr.ReadLine
                    End If

                    SplitChar = New Char() {"="}
                    data = Line(LineNumber + 2).Split(SplitChar)
                    Alerts(2, 2, 0) = RoVal(data(1))
                    Status(2, 2, 0) = If(data(1).Trim = "-.-", False, True)

                    SplitChar = New Char() {"="}
                    data = Line(LineNumber + 3).Split(SplitChar)
                    Alerts(2, 2, 1) = RoVal(data(1))
                    Status(2, 2, 1) = If(data(1).Trim = "-.-", False, True)

                    'Spalten in das Listview einfügen (3 Messwert)
                    lwDataTables(lwDataTables.Length - 1).Columns.Add(Line(LineNumber + 1).Replace("=", ""), 100, HorizontalAlignment.Center)
                    lwVirtualTables(lwDataTables.Length - 1).Columns.Add(Line(LineNumber + 1).Replace("=", ""), 100, HorizontalAlignment.Center)

                    ' A block with one limit level has no mid or low limits.
                    Status(2, 1, 0) = False : Status(2, 1, 1) = False : Status(2, 0, 0) = False : Status(2, 0, 1) = False
                    If IsMultiSend3 Then
                        If Line.Length > LineNumber + 3 Then

                            SplitChar = New Char() {"="}
                            data = Line(LineNumber + 4).Split(SplitChar)
                            Alerts(2, 1, 0) = RoVal(data(1))
                            Status(2, 1, 0) = If(data(1).Trim = "-.-", False, True)

                            SplitChar = New Char() {"="}
                            data = Line(LineNumber + 5).Split(SplitChar)
                            Alerts(2, 1, 1) = RoVal(data(1))
                            Status(2, 1, 1) = If(data(1).Trim = "-.-", False, True)


                        End If

                        If Line.Length > LineNumber + 5 Then

                            SplitChar = New Char() {"="}
                            data = Line(LineNumber + 6).Split(SplitChar)
                            Alerts(2, 0, 0) = RoVal(data(1))
                            Status(2, 0, 0) = If(data(1).Trim = "-.-", False, True)

                            SplitChar = New Char() {"="}
                            data = Line(LineNumber + 7).Split(SplitChar)
                            Alerts(2, 0, 1) = RoVal(data(1))
                            Status(2, 0, 1) = If(data(1).Trim = "-.-", False, True)

                        End If
                    End If
                    LineNumber = LineNumber + 3 + If(IsMultiSend3, 4, 1)
                    j = j + 1
                    MultiAktiv = True
                End If

                If Line(LineNumber).StartsWith("[#D]") And Line(LineNumber) > "" Then
                    ' Trims the buffer so it ends at the "[#D]" line, and the header box then
                    ' holds exactly the table's header lines.
                    ReDim Preserve Line(LineNumber)
                    txtDataHeader(txtDataHeader.Length - 1).Lines = Line

                    lwDataTables(lwDataTables.Length - 1).BeginUpdate()
                    ' LineNumber is now reused as the record counter handed to FillData, starting
                    ' at 1.
                    LineNumber = 1

                    'Daten  ausgeben (Records)
                    Do While sr.Peek > -1
                        tmp = sr.ReadLine

                        ' A table ends at its "[#/T" marker, at an empty line, or at the end of
                        ' the stream.
                        If tmp.StartsWith("[#/T") Then Exit Do
                        If tmp = "" Then Exit Do

                        SplitChar = New Char() {vbTab}
                        data = tmp.Split(SplitChar)

                        ' Rows with fewer than j + 2 fields are skipped and not counted. For
                        ' example, with two channels a row needs at least 4 tab-separated fields.
                        If data.Length >= j + 2 Then
                            FillData(data, LineNumber)
                            LineNumber = LineNumber + 1
                        End If
                    Loop

                    lwDataTables(lwDataTables.Length - 1).EndUpdate()
                    ' The virtual list is sized to the number of rows actually added.
                    lwVirtualTables(lwDataTables.Length - 1).VirtualListSize = lwDataTables(lwDataTables.Length - 1).Items.Count

                    ' Skips any lines after the records up to this table's "[#/T" marker. An
                    ' "[#E]" line hands the reader to ShowSignature and marks the file for the
                    ' checksum test below.
                    Do While sr.Peek > -1
                        If tmp.StartsWith("[#/T") Then Exit Do
                        tmp = sr.ReadLine
                        If tmp.StartsWith("[#E]") Then
                            ShowSignature(sr)
                            AskSaveFile = True
                        End If
                    Loop

                    ' MinMax anzeigen
                    For LineNumber = 0 To lwDataTables(lwDataTables.Length - 1).Items.Count - 1
                        ' Colours each row's channel cells against the limits read in the header.
                        ' Channel columns start at index 3, in block order.
                        With lwDataTables(lwDataTables.Length - 1).Items(LineNumber)
                            ' The inner k += 1 steps move to the next active channel's column, and
                            ' the For then moves past the last one. For example, with 6 columns
                            ' and all three channels active, one pass checks columns 3, 4 and 5,
                            ' then k becomes 6 and the loop ends.
                            For k = 3 To lwDataTables(lwDataTables.Length - 1).Columns.Count - 1
                                ' --- DATA VERGLEICH --- 
                                If AlarmnAktiv Then

                                    ' Limits are tested low, then mid, then high, so a later
                                    ' colour overwrites an earlier one. For example, with upper
                                    ' limits of 80 at mid and 90 at high, a value of 95 ends up in
                                    ' the high-priority colour.
                                    If Status(0, 0, 0) Then
                                        If RoVal(.SubItems(k).Text) <= Alerts(0, 0, 0) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.LowPriorityColor)
                                        End If
                                    End If
                                    If Status(0, 0, 1) Then
                                        If RoVal(.SubItems(k).Text) >= Alerts(0, 0, 1) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.LowPriorityColor)
                                        End If
                                    End If
                                    If Status(0, 1, 0) Then
                                        If RoVal(.SubItems(k).Text) <= Alerts(0, 1, 0) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.MidPriorityColor)
                                        End If
                                    End If
                                    If Status(0, 1, 1) Then
                                        If RoVal(.SubItems(k).Text) >= Alerts(0, 1, 1) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.MidPriorityColor)
                                        End If
                                    End If
                                    If Status(0, 2, 0) Then
                                        If RoVal(.SubItems(k).Text) <= Alerts(0, 2, 0) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.HighPriorityColor)
                                        End If
                                    End If
                                    If Status(0, 2, 1) Then
                                        If RoVal(.SubItems(k).Text) >= Alerts(0, 2, 1) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.HighPriorityColor)
                                        End If
                                    End If

                                    ' Moves to the next channel's column only when this channel
                                    ' block was present.
                                    k += 1

                                End If

                                If AdditionnAktiv Then

                                    If Status(1, 0, 0) Then
                                        If RoVal(.SubItems(k).Text) <= Alerts(1, 0, 0) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.LowPriorityColor)
                                        End If
                                    End If
                                    If Status(1, 0, 1) Then
                                        If RoVal(.SubItems(k).Text) >= Alerts(1, 0, 1) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.LowPriorityColor)
                                        End If
                                    End If
                                    If Status(1, 1, 0) Then
                                        If RoVal(.SubItems(k).Text) <= Alerts(1, 1, 0) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.MidPriorityColor)
                                        End If
                                    End If
                                    If Status(1, 1, 1) Then
                                        If RoVal(.SubItems(k).Text) >= Alerts(1, 1, 1) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.MidPriorityColor)
                                        End If
                                    End If
                                    If Status(1, 2, 0) Then
                                        If RoVal(.SubItems(k).Text) <= Alerts(1, 2, 0) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.HighPriorityColor)
                                        End If
                                    End If
                                    If Status(1, 2, 1) Then
                                        If RoVal(.SubItems(k).Text) >= Alerts(1, 2, 1) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.HighPriorityColor)
                                        End If
                                    End If

                                    k += 1

                                End If

                                If MultiAktiv Then

                                    If Status(2, 0, 0) Then
                                        If RoVal(.SubItems(k).Text) <= Alerts(2, 0, 0) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.LowPriorityColor)
                                        End If
                                    End If
                                    If Status(2, 0, 1) Then
                                        If RoVal(.SubItems(k).Text) >= Alerts(2, 0, 1) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.LowPriorityColor)
                                        End If
                                    End If
                                    If Status(2, 1, 0) Then
                                        If RoVal(.SubItems(k).Text) <= Alerts(2, 1, 0) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.MidPriorityColor)
                                        End If
                                    End If
                                    If Status(2, 1, 1) Then
                                        If RoVal(.SubItems(k).Text) >= Alerts(2, 1, 1) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.MidPriorityColor)
                                        End If
                                    End If
                                    If Status(2, 2, 0) Then
                                        If RoVal(.SubItems(k).Text) <= Alerts(2, 2, 0) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.HighPriorityColor)
                                        End If
                                    End If
                                    If Status(2, 2, 1) Then
                                        If RoVal(.SubItems(k).Text) >= Alerts(2, 2, 1) Then
                                            .SubItems(k).BackColor = Color.FromArgb(INI.AlarmSettings.HighPriorityColor)
                                        End If
                                    End If

                                End If
                            Next
                        End With
                    Next

                    ' --- ENDE VERGLEICH ---

                    MultiAktiv = False
                    ' Only these flags are reset per table; each channel block sets the Status of
                    ' all three levels, so the Alerts of a level it lacks are not used.
                    AdditionnAktiv = False
                    AlarmnAktiv = False

                    ' The chart is redrawn once for each finished table.
                    ShowChart(-1)

                    ' Gives the next table an empty 51-slot header buffer. The next pass
                    ' increments LineNumber from -1, so that table's first line goes to slot 0.
                    ReDim Line(50)
                    LineNumber = -1
                End If

                ' Grows the buffer by 50 once fewer than four slots are left past LineNumber. For
                ' example, with a length of 51 and LineNumber 48, 48 > 47, so the buffer grows to
                ' 99 slots.
                If LineNumber > Line.Length - 4 Then
                    ReDim Preserve Line(LineNumber + 50)
                End If

            Loop While Not sr.Peek = -1

            ' Labels are applied once, after all tables and the chart are built.
            If Not Labels Is Nothing Then Chart1.ReadLabels(Labels)

            sr.Close()

            TabControl1.SelectedIndex = 0

            ' The signature field turns red only if the file had an "[#E]" section, a signature
            ' tab exists, and INI.TestChkSum reports a mismatch for the file.
            If AskSaveFile AndAlso Not SignatureTab Is Nothing AndAlso Not INI.TestChkSum(FileName, False) Then
                SignatureText.BackColor = Color.Red
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            ' Any parse error is logged, the form is hidden, a localized message is shown, and the
            ' form is closed rather than left half filled.
            Me.Visible = False
            MsgBox(INI.ReadLanguageFile("[form.Explorer]", "000020"))
            Me.Close()
        Finally
            ' Runs on both paths and only drops the reference.
            sr = Nothing
        End Try
    End Sub

#End Region

End Class

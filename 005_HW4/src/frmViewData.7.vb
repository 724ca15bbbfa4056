' Charts up to three measurement series from a ListView table, sets up the form's chart control
' and localized menus, and prints the note, statistics and signature tabs. ShowChart reads series
' definitions from tagged lines in the table's header text box. It turns each row's date and time
' columns into X values, or into row numbers when no culture can parse them, and then adds three
' graphs to Chart1. FormInit fills LanguageData, creates Chart1 and applies stored view settings,
' so ShowChart relies on FormInit having run first. PrintText builds a PrintDocument and attaches
' one page handler chosen by a tab tag, and GetFooterLine returns numbered footer lines.
' Exceptions in each method are logged through Var.Event_Logg and are not rethrown.
Imports System.Drawing.Printing

Partial Public Class frmViewData
    Inherits System.Windows.Forms.Form

#Region "Deklarationen"

#End Region
#Region "Eigene Methoden"

    ''' <summary>
    ''' Charts the table at tableIndex, where the default of -1 means the last table. When it runs
    ''' past the empty-table check without an exception, it makes exactly three AddGraph calls in
    ''' the order series 1, 2, 3. Any exception is logged by the outer Catch, and graphs already
    ''' added before it stay in Chart1.
    ''' </summary>
    Private Sub ShowChart(Optional ByVal tableIndex As Integer = -1)
        ' YValue, Y2Value and Y2Array hold series 1, 2 and 3. Each is allocated only when the
        ' header contains that series' tag.
        Dim YValue(), Y2Value() As Single
        Dim TitelZeile(1) As String
        Dim iY As Integer
        Dim bShowYAxis1 As Boolean
        Dim bShowYAxis2 As Boolean
        Dim bShowYAxis3 As Boolean
        ' Two limits per series: indices 0/1 belong to series 1, 2/3 to series 2 and 4/5 to series
        ' 3. They come from the second and third lines after each tag.
        Dim AlarmLimit(5) As Single
        Dim bShowAlarmLimit(2) As Boolean
        Dim idxAlarmLimit As Integer

        Dim LegendName(2), Unit(2) As String
        ' A single GraphSettings instance is reused for all three AddGraph calls. Any property a
        ' branch does not set keeps the value it had for the previous call.
        Dim GraphDefine As New RoChart.GraphSettings   ' Define Grapsettings

        ' dXAxis and YArray1 each have one element and serve the invisible placeholder graphs: one
        ' point at the first X value with Y = Single.MaxValue.
        Dim dXAxis() As Double
        ' Despite its name, YArray holds the X values: OLE automation dates on the date path, or
        ' row numbers on the fallback path.
        Dim YArray() As Double
        Dim Y2Array() As Single
        Dim YArray1() As Single

        Dim i As Integer
        Dim j As Integer

        If tableIndex = -1 Then
            tableIndex = lwDataTables.Length - 1
        End If

        ' Sized for every row here, then trimmed after conversion to the number of rows actually
        ' converted.
        ReDim YArray(lwDataTables(tableIndex).Items.Count - 1)

        ReDim dXAxis(0)
        ReDim YArray1(0)
        Try
            YArray1(0) = Single.MaxValue

            ' An empty table returns before any AddGraph call, so no graphs are added for it.
            If lwDataTables(tableIndex).Items.Count = 0 Then
                Exit Sub
            End If

            ' Info-Text aus TextBox-Feld der gewählten Tabelle holen
            Dim Lines() As String = txtDataHeader(tableIndex).Lines


            ' Get Value 1
            i = -1
            ' Scans every header line for the tags [#1] to [#3]. Each tag must be followed by at
            ' least three lines: "legend = unit", then two "text = limit" lines. The value after
            ' the first '=' is used, so each of those lines needs an '='.
            Do
                i = i + 1
                ' Example: "[#1]" followed by "Temperature = °C" gives LegendName(0) =
                ' "Temperature" and Unit(0) = "°C", because both split parts are trimmed.
                If Lines(i).StartsWith("[#1]") And Lines(i) > "" Then
                    TitelZeile = Lines(i + 1).Split("="c)
                    LegendName(0) = TitelZeile(0).Trim
                    Unit(0) = TitelZeile(1).Trim
                    TitelZeile = Lines(i + 2).Split("="c)
                    AlarmLimit(0) = Var.RoVal(TitelZeile(1))
                    ' The limit marker is compared untrimmed, so only text that is exactly " -.-"
                    ' after the '=' hides the limit. The numeric limit is still stored from
                    ' Var.RoVal either way.
                    If TitelZeile(1) = " -.-" Then
                        bShowAlarmLimit(0) = False
                    Else
                        bShowAlarmLimit(0) = True
                    End If
                    TitelZeile = Lines(i + 3).Split("="c)
                    AlarmLimit(1) = Var.RoVal(TitelZeile(1))
                    ' Counts the series tags found. A tag that appears twice is counted twice.
                    idxAlarmLimit = idxAlarmLimit + 1
                    bShowYAxis1 = True
                    ReDim YValue(lwDataTables(tableIndex).Items.Count - 1)
                End If

                If Lines(i).StartsWith("[#2]") And Lines(i) > "" Then
                    TitelZeile = Lines(i + 1).Split("="c)
                    LegendName(1) = TitelZeile(0).Trim
                    Unit(1) = TitelZeile(1).Trim
                    TitelZeile = Lines(i + 2).Split("="c)
                    AlarmLimit(2) = Var.RoVal(TitelZeile(1))
                    If TitelZeile(1) = " -.-" Then
                        bShowAlarmLimit(1) = False
                    Else
                        bShowAlarmLimit(1) = True
                    End If
                    TitelZeile = Lines(i + 3).Split("="c)
                    AlarmLimit(3) = Var.RoVal(TitelZeile(1))
                    ' Same layout as series 1, storing into AlarmLimit indices 2 and 3.
                    idxAlarmLimit = idxAlarmLimit + 1
                    bShowYAxis2 = True
                    Y2Value = New Single(lwDataTables(tableIndex).Items.Count - 1) {}
                End If

                If Lines(i).StartsWith("[#3]") And Lines(i) > "" Then
                    TitelZeile = Lines(i + 1).Split("="c)
                    LegendName(2) = TitelZeile(0).Trim
                    Unit(2) = TitelZeile(1).Trim
                    TitelZeile = Lines(i + 2).Split("="c)
                    AlarmLimit(4) = Var.RoVal(TitelZeile(1))
                    If TitelZeile(1) = " -.-" Then
                        bShowAlarmLimit(2) = False
                    Else
                        bShowAlarmLimit(2) = True
                    End If
                    TitelZeile = Lines(i + 3).Split("="c)
                    AlarmLimit(5) = Var.RoVal(TitelZeile(1))
                    ' Same layout again, storing into AlarmLimit indices 4 and 5.
                    idxAlarmLimit = idxAlarmLimit + 1
                    bShowYAxis3 = True
                    Y2Array = New Single(lwDataTables(tableIndex).Items.Count - 1) {}
                End If

            Loop While i < Lines.Length - 1
            '--------------------------------------------

            ' check if we have date format with time format
            Dim bDateTimeFormat As Boolean = True
            ' dtMin only receives each parsed value and dtMax copies it. After a full pass both
            ' hold the last row's date, not a minimum or maximum.
            Dim dtMin, dtMax As DateTime
            dtMin = DateTime.MaxValue
            dtMax = DateTime.MinValue


            Dim dtcheck As String
            ' First pass uses the current culture on SubItems(1) date and SubItems(2) time. Rows
            ' whose date text is "error" are skipped, so a table where every row is "error" keeps
            ' bDateTimeFormat True.
            For Each i0 As ListViewItem In lwDataTables(tableIndex).Items
                If i0.SubItems(1).Text = "error" Then Continue For
                dtcheck = i0.SubItems(1).Text & " " & i0.SubItems(2).Text
                If DateTime.TryParse(dtcheck, dtMin) = False Then
                    bDateTimeFormat = False
                    Exit For
                Else
                    dtMax = dtMin
                End If
            Next
            ' if yes then do specific DateTime conversion
            Dim dtprovider As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
            ' Stays False when the current culture already parsed every row. It is set True only
            ' by a second pass that succeeds.
            Dim bDateTimeFormatEN As Boolean = False
            ' The second pass retries with the invariant culture only when the current culture
            ' failed on some row. Both passes scan every row not marked as error, so one
            ' unparsable date and time rejects that culture for the whole table.
            If bDateTimeFormat = False Then
                bDateTimeFormatEN = True
                dtMin = DateTime.MaxValue
                dtMax = DateTime.MinValue

                For Each i0 As ListViewItem In lwDataTables(tableIndex).Items
                    If i0.SubItems(1).Text = "error" Then Continue For
                    dtcheck = i0.SubItems(1).Text & " " & i0.SubItems(2).Text
                    If DateTime.TryParse(dtcheck, dtprovider, System.Globalization.DateTimeStyles.None, dtMin) = False Then
                        bDateTimeFormatEN = False
                        Exit For
                    Else
                        dtMax = dtMin
                    End If
                Next
            End If


            ' Turns each non-error row into an X value plus up to three Y values. i counts only
            ' converted rows, so the arrays are packed with no gaps for "error" rows.
            Try
                Dim dt As DateTime
                Dim sdt As String
                i = 0
                For Each i1 As ListViewItem In lwDataTables(tableIndex).Items

                    If i1.SubItems(1).Text <> "error" Then
                        sdt = i1.SubItems(1).Text & " " & i1.SubItems(2).Text
                        ' Parses with whichever culture passed the scan over the same rows. When
                        ' neither passed, the FormatException sends control to the row-number
                        ' fallback below.
                        If bDateTimeFormat Then
                            dt = DateTime.Parse(sdt)
                        ElseIf bDateTimeFormatEN Then
                            dt = DateTime.Parse(sdt, dtprovider, System.Globalization.DateTimeStyles.None)
                        Else
                            Throw New FormatException
                        End If
                        ' An OLE automation date is a Double of days, with the time of day as the
                        ' fraction. A value at noon is its day's whole number plus 0.5.
                        YArray(i) = dt.ToOADate
                        ' Columns from index 3 onward hold the defined series in order 1, 2, 3.
                        ' The inner j += 1 steps skip past the columns already used. Trace with
                        ' all three series and 6 columns: j=3 gives series 1, j=4 series 2, j=5
                        ' series 3, and then Next makes j=6 and the loop ends.
                        For j = 3 To lwDataTables(tableIndex).Columns.Count - 1
                            If bShowYAxis1 Then
                                ' A value that is empty or ends in "-" is stored as the chart
                                ' data's Hole value instead of a number.
                                If i1.SubItems(j).Text.EndsWith("-") Or i1.SubItems(j).Text = "" Then
                                    YValue(i) = Chart1.ChartGroups.Group0.ChartData.Hole
                                Else
                                    YValue(i) = Var.RoVal(i1.SubItems(j).Text)
                                End If
                                j = j + 1
                            End If
                            If bShowYAxis2 Then
                                If i1.SubItems(j).Text.EndsWith("-") Or i1.SubItems(j).Text = "" Then
                                    Y2Value(i) = Chart1.ChartGroups.Group0.ChartData.Hole
                                Else
                                    Y2Value(i) = Var.RoVal(i1.SubItems(j).Text)
                                End If
                                j = j + 1
                            End If
                            If bShowYAxis3 Then
                                If i1.SubItems(j).Text.EndsWith("-") Or i1.SubItems(j).Text = "" Then
                                    Y2Array(i) = Chart1.ChartGroups.Group0.ChartData.Hole
                                Else
                                    Y2Array(i) = Var.RoVal(i1.SubItems(j).Text)
                                End If
                            End If
                        Next
                        ' Advanced only for converted rows. An "error" row leaves i unchanged, so
                        ' the next row fills the same slot.
                        i = i + 1
                    End If
                Next
                ' Trims every array to the converted row count. If every row was "error", i is 0
                ' and the arrays become empty.
                ReDim Preserve YArray(i - 1)
                ReDim Preserve YValue(i - 1)
                ReDim Preserve Y2Value(i - 1)
                ReDim Preserve Y2Array(i - 1)

            Catch eformat As System.FormatException


                ' Catches any FormatException from the Try above. X becomes the row number 0, 1, 2
                ' and so on, and every row is included, "error" rows too. The arrays keep the full
                ' row count and their values are written again from scratch.
                For j = 0 To lwDataTables(tableIndex).Items.Count - 1
                    YArray(j) = j
                    With lwDataTables(tableIndex).Items(j)
                        ' Uses the same column walk as the date path, with iY stepping past the
                        ' columns of each defined series.
                        For iY = 3 To lwDataTables(tableIndex).Columns.Count - 1
                            If bShowYAxis1 Then
                                If .SubItems(iY).Text.EndsWith("-") Or .SubItems(iY).Text = "" Then
                                    YValue(j) = Chart1.ChartGroups.Group0.ChartData.Hole
                                Else
                                    YValue(j) = Var.RoVal(.SubItems(iY).Text)
                                End If
                                iY += 1
                            End If
                            If bShowYAxis2 Then
                                If .SubItems(iY).Text.EndsWith("-") Or .SubItems(iY).Text = "" Then
                                    Y2Value(j) = Chart1.ChartGroups.Group0.ChartData.Hole
                                Else
                                    Y2Value(j) = Var.RoVal(.SubItems(iY).Text)
                                End If
                                iY += 1
                            End If
                            If bShowYAxis3 Then
                                If .SubItems(iY).Text.EndsWith("-") Or .SubItems(iY).Text = "" Then
                                    Y2Array(j) = Chart1.ChartGroups.Group0.ChartData.Hole
                                Else
                                    Y2Array(j) = Var.RoVal(.SubItems(iY).Text)
                                End If
                            End If
                        Next
                    End With
                Next
            End Try
            '--------------------------------------------


            dXAxis(0) = YArray(0)

            ' Add the first serie
            If bShowYAxis1 Then
                ' With more than one tab page the legend is prefixed with the tab text, so "Run 2"
                ' and "Temperature" give "Run 2 / Temperature". With no tab pages the name is not
                ' set here.
                If TabPages.Length = 1 Then
                    GraphDefine.Name = LegendName(0)
                End If
                If TabPages.Length > 1 Then
                    GraphDefine.Name = TabPages(tableIndex).Text & " / " & LegendName(0)
                End If
                GraphDefine.Unit = Unit(0)
                GraphDefine.VisibleState = RoChart.GraphSettings.eVisibleState.Visible
                ' Series 1 is drawn on Y axis 0. Series 2 and 3 both use Y axis 1.
                GraphDefine.YAxis = 0
                Chart1.AddGraph(GraphDefine, YArray, YValue)
            Else
                ' A missing series still gets an invisible one-point graph, so every call adds
                ' three graphs in fixed series order.
                GraphDefine.VisibleState = RoChart.GraphSettings.eVisibleState.Unvisible
                Chart1.AddGraph(GraphDefine, dXAxis, YArray1)
            End If

            ' Add second serie
            If bShowYAxis2 Then
                If TabPages.Length = 1 Then
                    GraphDefine.Name = LegendName(1)
                End If
                If TabPages.Length > 1 Then
                    GraphDefine.Name = TabPages(tableIndex).Text & " / " & LegendName(1)
                End If
                GraphDefine.Unit = Unit(1)
                GraphDefine.VisibleState = RoChart.GraphSettings.eVisibleState.Visible
                ' Series 2 shares Y axis 1 with series 3.
                GraphDefine.YAxis = 1
                Chart1.AddGraph(GraphDefine, YArray, Y2Value)
            Else
                GraphDefine.VisibleState = RoChart.GraphSettings.eVisibleState.Unvisible
                Chart1.AddGraph(GraphDefine, dXAxis, YArray1)
            End If

            ' Add the third serie
            If bShowYAxis3 Then
                If TabPages.Length = 1 Then
                    GraphDefine.Name = LegendName(2)
                End If
                If TabPages.Length > 1 Then
                    GraphDefine.Name = TabPages(tableIndex).Text & " / " & LegendName(2)
                End If
                GraphDefine.Unit = Unit(2)
                GraphDefine.VisibleState = RoChart.GraphSettings.eVisibleState.Visible
                ' Series 3 is also placed on Y axis 1.
                GraphDefine.YAxis = 1
                Chart1.AddGraph(GraphDefine, YArray, Y2Array)
            Else
                GraphDefine.VisibleState = RoChart.GraphSettings.eVisibleState.Unvisible
                Chart1.AddGraph(GraphDefine, dXAxis, YArray1)
            End If

            ' Init zoom (no zoom)
            Chart1.ZoomInit()

        Catch ex As Exception
            ' Only logs the error. Graphs added before the failure are not removed.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' LanguageData must be filled before Chart1 is constructed, because the RoChart constructor
    ''' receives it. Any exception skips the rest of the setup and is only logged.
    ''' </summary>
    Private Sub FormInit()
        Try

            ' These three styles are used together for WinForms double buffering, so painting
            ' happens off-screen in WM_PAINT.
            SetStyle(ControlStyles.DoubleBuffer, True)
            SetStyle(ControlStyles.UserPaint, True)
            SetStyle(ControlStyles.AllPaintingInWmPaint, True)

            LanguageData.txtAddLabel = Var.INI.ReadLanguageFile("[form.frmViewData]", "001000")
            LanguageData.txtAttachLabel = Var.INI.ReadLanguageFile("[form.frmViewData]", "001001")
            LanguageData.txtDefaultView = Var.INI.ReadLanguageFile("[form.frmViewData]", "001002")
            LanguageData.txtDeleteLabel = Var.INI.ReadLanguageFile("[form.frmViewData]", "001003")
            LanguageData.txtEditLabel = Var.INI.ReadLanguageFile("[form.frmViewData]", "001004")
            LanguageData.txtLabelDefaultText = Var.INI.ReadLanguageFile("[form.frmViewData]", "001005")
            LanguageData.txtShowAlarmZone = Var.INI.ReadLanguageFile("[form.frmViewData]", "001006")
            LanguageData.txtShowAll = Var.INI.ReadLanguageFile("[form.frmViewData]", "001007")
            LanguageData.txtShowExclusive = Var.INI.ReadLanguageFile("[form.frmViewData]", "001008")
            LanguageData.txtShowGraph = Var.INI.ReadLanguageFile("[form.frmViewData]", "001009")
            LanguageData.txtShowRoller = Var.INI.ReadLanguageFile("[form.frmViewData]", "001010")
            LanguageData.txtLabelOrientation = Var.INI.ReadLanguageFile("[form.frmViewData]", "001011")


            ' Creates the chart with the stored chart settings and docks it to fill the chart tab.
            ' ShowChart draws into this instance.
            Chart1 = New RoChart.RoChart(0, IniFile.StrViewData.ChartData, LanguageData)
            tpChart.Controls.Add(Chart1)

            Chart1.Dock = DockStyle.Fill
            Chart1.Refresh()

            If IniFile.StrViewData.ShowBackgroundImage = True Then
                ' If the image file cannot be loaded, the exception skips all the remaining menu
                ' and tooltip setup. Transparent back colours let the image show through the plot
                ' area.
                Chart1.BackgroundImage = Image.FromFile(Application.StartupPath & "/picture/Wlogo1.bmp")
                Chart1.BackColor = Color.Transparent
                Chart1.ChartArea.PlotArea.BackColor = Color.Transparent
            End If


            ' Loads the icon from a manifest resource looked up relative to this form's type.
            Dim wIcon As New Icon(Me.GetType, "Chart.ico")
            Me.Icon = wIcon


            tbbPrint.ToolTipText = Var.INI.ReadLanguageFile("[form.frmViewData]", "000160")
            tbbZoomBack.ToolTipText = Var.INI.ReadLanguageFile("[form.frmViewData]", "000205")
            tbbZoomNext.ToolTipText = Var.INI.ReadLanguageFile("[form.frmViewData]", "000206")
            tbbDefaultView.ToolTipText = Var.INI.ReadLanguageFile("[form.frmViewData]", "000204")
            tbbLupe.ToolTipText = Var.INI.ReadLanguageFile("[form.frmViewData]", "000803")
            tbbShowRoller.ToolTipText = Var.INI.ReadLanguageFile("[form.frmViewData]", "00804")
            tbbPointer.ToolTipText = Var.INI.ReadLanguageFile("[form.frmViewData]", "00805")
            ' The pointer tool starts pressed.
            tbbPointer.Pushed = True
            tbbShowHeader.ToolTipText = Var.INI.ReadLanguageFile("[form.frmViewData]", "00806")
            tbbScrollLeft.ToolTipText = Var.INI.ReadLanguageFile("[form.frmViewData]", "000208")
            tbbScrollRight.ToolTipText = Var.INI.ReadLanguageFile("[form.frmViewData]", "000209")

            ' Only tab index 1 is restored; any other stored value leaves the tab control's
            ' current selection.
            If IniFile.StrViewData.SelectedTab = 1 Then
                TabControl1.SelectedIndex = 1
            End If

            ' The menu checks mirror the stored chart settings. A hidden toolbar leaves
            ' mnuShowToolbar unchecked.
            If IniFile.StrViewData.ChartData.ManualScale = True Then
                mnuScaleManual.Checked = True
            End If

            If IniFile.StrViewData.ChartData.UseY2Axis = True Then
                mnuYAxis.Checked = True
            End If

            If IniFile.StrViewData.ShowToolbar = True Then
                mnuShowToolbar.Checked = True
            Else
                ToolBar1.Visible = False
            End If

            ' At most one legend position menu item is checked. A stored value outside these five
            ' leaves all of them unchecked.
            If IniFile.StrViewData.ChartData.ShowLegend = RoChart.RoChart.eLegend.Unvisible Then
                mnuLegendHide.Checked = True
            ElseIf IniFile.StrViewData.ChartData.ShowLegend = RoChart.RoChart.eLegend.Top Then
                mnuLegendTop.Checked = True
            ElseIf IniFile.StrViewData.ChartData.ShowLegend = RoChart.RoChart.eLegend.Bottom Then
                mnuLegendBottom.Checked = True
            ElseIf IniFile.StrViewData.ChartData.ShowLegend = RoChart.RoChart.eLegend.Left Then
                mnuLegendLeft.Checked = True
            ElseIf IniFile.StrViewData.ChartData.ShowLegend = RoChart.RoChart.eLegend.Rigth Then
                mnuLegendRight.Checked = True
            End If

            mnuFile.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000100")
            mnuAddTable.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000105")
            mnuSave.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000110")
            mnuSaveAs.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000111")
            mnuPrint.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000113")
            mnuClose.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000120")
            mnuSignature.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000112")
            mnuPrintRange.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "003502")
            mnuCreateReport.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "003600")

            mnuView.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000200")
            mnuShowToolbar.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000201")
            mnuDefaultView.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000204")
            mnuPreviousView.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000205")
            mnuNextView.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000206")
            mnuShowRange.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000207")
            mnuPreviousRange.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000208")
            mnuNextRange.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000209")
            mnuShowHour.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000210")
            mnuShowDay.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000211")
            mnuShowWeek.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000212")
            mnuShowMonth.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000213")
            mnuShowYear.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000214")
            mnuNotes.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000215")
            mnuExtras.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000320")
            mnuData.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000330")
            mnuCombine.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000332")
            mnuReduce.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000331")
            mnuSynch.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000333")
            mnuSynchFirst.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000334")
            mnuSynchHour.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000210")
            mnuSynchDay.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000211")
            mnuSynchWeek.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000212")
            mnuSynchMonth.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000213")
            mnuSynchYear.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000214")
            mnuSynchReset.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000340")
            mnuStatistik.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000203")
            mnuOptions.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000341")
            mnuAddCalc.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000342")
            mnuScaleX.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "003100")
            mnuExport.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "003400")


            mnuHelp.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000400")
            mnuHelpIndex.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000410")
            mnuInfo.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000420")
            ' The OEM setting hides the whole Help menu.
            If IniFile.StrHW4Set.OEM Then
                mnuHelp.Visible = False
            End If


            Me.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000003")
            Me.tpChart.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000600")
            ' Licence ID 24 disables adding further tables.
            If IniFile.StrLiscense.ByLiscenseID = 24 Then
                mnuAddTable.Enabled = False
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    '++++++++++++ Print Header and Footer ++++++++++++++++++++++++++

    Private Function GetFooterLine(ByVal Index As Integer) As String
        Dim myStr As String
        Try
            Select Case Index
                Case 0
                    myStr = "________________________________________________________________________________"
                Case 1
                    myStr = (Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000021"))
                Case 2
                    myStr = (Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000022") & Var.sMeName)
                Case 3
                    myStr = (Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000023") & Var.sMeDescript)
                Case 4
                    myStr = (Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000025") & Var.sUserID)
                Case 5
                    myStr = ("________________________________________________________________________________")
                Case 6
                    myStr = (Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000026"))
                Case 7 'Programmversion
                    ' The version text is the FileVersion of the executing assembly's file.
                    myStr = (Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000015") & System.Diagnostics.FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
                Case 8
                    ' Pads the licence ID to 2 digits and the serial to 8. ID 7 and serial 12345
                    ' give "07 00012345".
                    myStr = (Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
                Case Else
                    myStr = ("")
            End Select
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            myStr = ("")
        End Try

        Return myStr
    End Function

    '+++++++++++++++++++++++++++++++++++++++++++++++++

    Private Sub PrintText(ByVal ShowDialog As Boolean, ByVal TabTag As String)
        ' Both objects are disposed in Finally on every path, including a cancelled dialog and an
        ' exception.
        Dim prntdoc As PrintDocument = Nothing
        Dim mpd As PrintDialog = Nothing
        Try
            prntdoc = New PrintDocument()

            ' printFont is a form field. The previous font is disposed before a new one replaces
            ' it, so repeated prints do not keep old fonts.
            If printFont IsNot Nothing Then printFont.Dispose()
            printFont = New Font("Arial", 10)

            mpd = New PrintDialog()
            mpd.Document = prntdoc
            ' PageSettings margins are in hundredths of an inch, so this is 0.5 inch top, bottom
            ' and right, and 1 inch on the left.
            prntdoc.DefaultPageSettings.Margins.Top = 50
            prntdoc.DefaultPageSettings.Margins.Bottom = 50
            prntdoc.DefaultPageSettings.Margins.Left = 100
            prntdoc.DefaultPageSettings.Margins.Right = 50

            mpd.AllowSomePages = False
            mpd.UseEXDialog = True

            ' With ShowDialog False it prints straight away with the document's default printer
            ' settings. Cancelling the dialog returns before any handler is attached.
            If ShowDialog = True Then
                If mpd.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
            End If
            ' The tab tag selects the PrintPage handler. An unrecognised tag attaches no handler
            ' and prints nothing. Print() raises PrintPage for each page before it returns, so
            ' disposing in Finally happens only after printing.
            If TabTag = "NOTE-TAB" Then
                AddHandler prntdoc.PrintPage,
                        AddressOf pd_PrintNotesPage
                prntdoc.Print()
                Exit Sub
            End If

            If TabTag = "STA-TAB" Then
                AddHandler prntdoc.PrintPage,
                        AddressOf pd_PrintStaPage
                prntdoc.Print()
                Exit Sub
            End If

            If TabTag = "SIG-TAB" Then
                AddHandler prntdoc.PrintPage,
                        AddressOf pd_PrintSigPage
                prntdoc.Print()
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ' After logging, the user also sees a localized error message.
            MessageBox.Show(Var.INI.ReadLanguageFile("[form.frmViewData]", "000008"))
        Finally
            If mpd IsNot Nothing Then mpd.Dispose()
            If prntdoc IsNot Nothing Then prntdoc.Dispose()
        End Try
    End Sub
#End Region

End Class

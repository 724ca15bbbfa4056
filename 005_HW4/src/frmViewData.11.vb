' Builds the statistics text, the alarm-period summaries, the per-tab context menus, the notes tab
' and the merged, time-trimmed data view of the viewer form. GenerateStatistik takes its time
' window from the chart's visible X axis and writes per-column figures from CalculateStatistik. It
' then hands the growing line array to AddAlarmStatistic, which appends one block per run of
' alarm-coloured cells. The Statistik and Export popups rebuild their items on each opening, with
' one total entry plus one entry per tab tagged DATA-TAB, and the click handlers match the clicked
' item's text back to a tab. ExtractData folds the other tabs' rows into the first table, drops
' rows outside the window, removes those tabs and redraws the chart with its labels restored.
Imports System.IO
Imports C1.Win.C1Chart
Imports MigraDocCore
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.DocumentObjectModel.Tables
Imports MigraDocCore.DocumentObjectModel.Styles

Partial Public Class frmViewData
	Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

	''' <summary>
	''' Input columns 3 to 5 are each checked against the three alarm priorities, and the rows of
	''' the given tables are walked in order. A run of consecutive rows whose cell colour equals
	''' that priority's colour, whose text parses as a number and whose time is in
	''' startTime..endTime forms one alarm period. Each closed period appends 11 lines; after the
	''' tables, each priority with hits adds 5 summary lines and the column adds 5 grand-total
	''' lines. lines is ByRef because ReDim Preserve replaces the array.
	''' </summary>
	Private Sub AddAlarmStatistic(ByRef Tables() As ListView, ByVal tableIndexes() As Integer, ByRef lines() As String, ByVal startTime As Date, ByVal endTime As Date)
		'-----------------------------------------------------------------------------------------------------------------------
		Dim Statistik As tsStatistik
		'Sprachabhängige Namen für die einzelnen Optionen aus der INI-File lesen
		Dim LN_Statistik As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000700")
		Dim LN_Anzahl As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000701")
		Dim LN_Min As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000702")
		Dim LN_Max As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000703")
		Dim LN_Mittelwert As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000704")
		Dim LN_StdAbweichung As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000705")
		Dim LN_Average As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000203")
		Dim LN_Nr As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000706")
		Dim LN_Anzahl2 As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000707")
		Dim LN_Start As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000708")
		Dim LN_Ende As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000709")
		Dim LN_Total As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000710")
		Dim LN_Hinweis1 As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "003301")
		Dim LN_Input(2) As String : LN_Input(0) = Var.INI.ReadLanguageFile("[form.frmViewData]", "003302") : LN_Input(1) = Var.INI.ReadLanguageFile("[form.frmViewData]", "003303") : LN_Input(2) = Var.INI.ReadLanguageFile("[form.frmViewData]", "003304")
		Dim LN_ITotal As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "003305")
		' InputCount counts rows of the open period, InputTotal rows of all periods in the current
		' column, and InputOn marks an open period for each priority.
		Dim InputCount(2) As Integer
		Dim InputTotal(2) As Integer
		Dim InputOn(2) As Boolean
		Dim InputDurationSecs(2) As Long
		Dim InputStartTime(2) As Date
		Dim InputEndTime(2) As Date
		' Compared with each cell's BackColor.ToArgb, so index 0, 1 and 2 mean low, mid and high
		' priority in every array here.
		Dim ColorValue(2) As Integer
		Dim LineIndex As Integer
		Dim LineHitIndex As Integer = 0
		ColorValue(0) = Var.INI.AlarmSettings.LowPriorityColor
		ColorValue(1) = Var.INI.AlarmSettings.MidPriorityColor
		ColorValue(2) = Var.INI.AlarmSettings.HighPriorityColor


		'Statistik für die verschiedenen Eingänge erstellen
		For InputChannel As Integer = 3 To 5
			' Duration and open-period state restart for each column; InputTotal is cleared by the
			' grand-total block below, which runs whenever the total is above zero.
			For i As Integer = 0 To 2
				InputDurationSecs(i) = 0
				InputOn(i) = False
				InputStartTime(i) = Nothing
				InputEndTime(i) = Nothing
			Next i

			' Tables are walked in the given order, so a period can run on from the last row of
			' one table into the next table; only the last row of the final table forces a close.
			For Each Table As Integer In tableIndexes
				Dim DataTable As ListView = Tables(Table)
				' txtDataHeader is indexed like Tables, so both arrays must stay parallel; the
				' header's sampling interval is used to extend a period that ends on the final
				' row.
				Dim HeaderInfo As tsHeaderInfo = GetHeaderInfo(txtDataHeader(Table).Lines)
				Dim Interval As TimeSpan = HeaderInfo.Interval

				' A table with too few columns is skipped for this input.
				If InputChannel < DataTable.Columns.Count Then
					For LineIndex = 0 To DataTable.Items.Count - 1
						For i As Integer = 0 To 2
							' Columns 1 and 2 hold date and time; the joined text is converted
							' implicitly to a Date.
							Dim TimeStep As Date = DataTable.Items(LineIndex).SubItems(1).Text & " " & DataTable.Items(LineIndex).SubItems(2).Text
							Dim IsAfterOrEqualStartTime As Boolean = TimeStep >= startTime
							Dim IsBeforeOrEqualEndTime As Boolean = TimeStep <= endTime
							Dim IsWithinRange As Boolean = IsAfterOrEqualStartTime AndAlso IsBeforeOrEqualEndTime

							Dim IsOn As Boolean = DataTable.Items(LineIndex).SubItems(InputChannel).BackColor.ToArgb = ColorValue(i)
							Dim IsLastElement As Boolean = LineIndex = DataTable.Items.Count - 1 AndAlso Table = tableIndexes(tableIndexes.Length - 1)

							Dim InputValue As Single = Single.NaN
							Dim IsValidInput As Boolean = Single.TryParse(DataTable.Items(LineIndex).SubItems(InputChannel).Text, InputValue)
							' A coloured cell counts only when its text is a number.
							If IsOn AndAlso IsValidInput Then
								IsOn = True
							Else
								IsOn = False
							End If

							' Rows before startTime never open a period; the first counted row
							' sets the start time.
							If IsOn And IsWithinRange Then
								InputCount(i) += 1
								If Not InputOn(i) Then InputStartTime(i) = TimeStep
								InputOn(i) = True
							End If

							' A period closes at the first row that is past endTime or not on, or
							' at the last row of the last table.
							If (Not IsBeforeOrEqualEndTime Or Not IsOn Or IsLastElement) AndAlso InputOn(i) Then
								' If the closing row is not counted (off, or past endTime), the
								' period ends at that row's time. If the row is counted (last row),
								' one interval is added so the last sample counts in
								' full. Example: rows 10:00 to 10:20 coloured, interval 10 min,
								' data ends: end 10:30, duration 30 min.
								If Not (IsOn AndAlso IsWithinRange) Then
									InputEndTime(i) = TimeStep
								Else
									InputEndTime(i) = TimeStep.AddSeconds(Interval.TotalSeconds)
								End If
								' Statistics run from start to end minus one interval, i.e. up to
								' the last counted row when rows are evenly spaced: rows 10:00,
								' 10:10, 10:20 coloured and 10:30 not, interval 10 min, give range
								' 10:00..10:20, count 3 and duration 1800 s.
								InputOn(i) = False
								'Statistik ausrechnen
								Statistik = CalculateStatistik(InputStartTime(i), InputEndTime(i) - Interval)
								'Total On-Time addieren
								InputTotal(i) += InputCount(i)
								InputDurationSecs(i) += (InputEndTime(i) - InputStartTime(i)).TotalSeconds
								'Die Texte in die Linie schreiben
								Dim StatListIndex As Integer = lines.Length
								' LineHitIndex numbers the periods across all columns and
								' priorities.
								LineHitIndex += 1
								ReDim Preserve lines(lines.Length + 10)
								lines(StatListIndex) = ""
								lines(StatListIndex + 1) = LN_Nr & " " & Format(LineHitIndex, "")
								lines(StatListIndex + 2) = String.Format("{0} {1}", LN_Hinweis1, LN_Input(i))
								lines(StatListIndex + 3) = DataTable.Columns(InputChannel).Text
								lines(StatListIndex + 4) = LN_Anzahl2 & ": " & Format(InputCount(i), "")
								lines(StatListIndex + 5) = LN_Start & ": " & InputStartTime(i).ToString
								lines(StatListIndex + 6) = LN_Ende & ": " & InputEndTime(i).ToString
								' Statistik arrays are indexed from 0 for column 3, hence
								' InputChannel - 3.
								lines(StatListIndex + 7) = LN_Min & ": " & Statistik.MinValue(InputChannel - 3) & "  (" & Statistik.MinTime(InputChannel - 3) & ")"
								lines(StatListIndex + 8) = LN_Max & ": " & Statistik.MaxValue(InputChannel - 3) & "  (" & Statistik.MaxTime(InputChannel - 3) & ")"
								lines(StatListIndex + 9) = LN_Mittelwert & ": " & Format(Statistik.Mittelwert(InputChannel - 3), "0.000")
								lines(StatListIndex + 10) = LN_StdAbweichung & ": " & Format(Statistik.StdAbweichung(InputChannel - 3), "0.000")

								'Anzahl für den nächsten Bereich zurücksetzen
								InputCount(i) = 0
							End If

						Next i
					Next LineIndex
				End If
			Next Table
			'Statistik Anzahl/On-Time Total pro Eingang
			For i As Integer = 0 To 2
				' Summary only for priorities that had counted rows in this column; the column
				' title is read from Tables(0).
				If InputTotal(i) > 0 Then
					Dim StatListIndex As Integer = lines.Length
					ReDim Preserve lines(lines.Length + 4)
					lines(StatListIndex) = ""
					lines(StatListIndex + 1) = LN_Statistik & " " & String.Format("{0} {1}", LN_Hinweis1, LN_Input(i))
					lines(StatListIndex + 2) = LN_Statistik & " " & Tables(0).Columns(InputChannel).Text
					lines(StatListIndex + 3) = Var.INI.ReadLanguageFile("[form.frmViewData]", "003200") & ": " & Format(InputTotal(i), "")
					lines(StatListIndex + 4) = Var.INI.ReadLanguageFile("[form.frmViewData]", "003201") & ": " & TimeSpan.FromSeconds(InputDurationSecs(i)).ToString
				End If
			Next

			' Grand total over the three priorities; clearing InputTotal here keeps the counts
			' from carrying into the next column.
			If InputTotal(0) + InputTotal(1) + InputTotal(2) > 0 Then
				Dim SumCount As Integer = InputTotal(0) + InputTotal(1) + InputTotal(2)
				Dim SumDuration As TimeSpan = TimeSpan.FromSeconds(InputDurationSecs(0) + InputDurationSecs(1) + InputDurationSecs(2))
				Dim StatListIndex As Integer = lines.Length
				ReDim Preserve lines(lines.Length + 4)
				lines(StatListIndex) = ""
				lines(StatListIndex + 1) = LN_Statistik & " " & LN_ITotal
				lines(StatListIndex + 2) = LN_Statistik & " " & Tables(0).Columns(InputChannel).Text
				lines(StatListIndex + 3) = Var.INI.ReadLanguageFile("[form.frmViewData]", "003200") & ": " & Format(SumCount, "")
				lines(StatListIndex + 4) = Var.INI.ReadLanguageFile("[form.frmViewData]", "003201") & ": " & SumDuration.ToString

				InputTotal(0) = 0
				InputTotal(1) = 0
				InputTotal(2) = 0
			End If
		Next


	End Sub
	''' <summary>
	''' Shows statistics for the time window the chart's X axis currently spans, over all loaded
	''' tables, in a read-only tab created on first use and reused afterwards.
	''' </summary>
	Private Sub GenerateStatistik()
		'Statistik über alle Tabs erstellen
		'----------------------------------
		Try
			' The axis limits are OLE Automation dates and are converted back to Date.
			Dim First As Date = Date.FromOADate(Chart1.ChartArea.AxisX.Min)
			Dim Last As Date = Date.FromOADate(Chart1.ChartArea.AxisX.Max)
			Dim LN_Statistik As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000700")
			Dim LN_Anzahl As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000701")
			Dim LN_Min As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000702")
			Dim LN_Max As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000703")
			Dim LN_Mittelwert As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000704")
			Dim LN_StdAbweichung As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000705")
			Dim LN_Average As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000203")
			Dim LN_Nr As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000706")
			Dim LN_Anzahl2 As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000707")
			Dim LN_Start As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000708")
			Dim LN_Ende As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000709")
			Dim LN_Total As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000710")

			Dim Statistik As tsStatistik = CalculateStatistik(First, Last)

			' Three header lines plus 8 per data column have to fit in the 101 slots, so this
			' layout holds up to 12 data columns.
			Dim sLines(100) As String '100 Zeilen sind genug (in Zukunft bei 1-wire Adapters vielleicht versechsfachen)
			Dim i, StatIndex As Integer

			sLines(StatIndex + 0) = LN_Start & ": " & First.ToString
			sLines(StatIndex + 1) = LN_Ende & ": " & Last.ToString
			sLines(StatIndex + 2) = ""
			StatIndex += 3
			' Columns 0 to 2 are row number, date and time; measurement columns start at 3 and map
			' to Statistik index i.
			For i = 0 To lwDataTables(0).Columns.Count - 4
				sLines(StatIndex + 0) = lwDataTables(0).Columns(i + 3).Text
				sLines(StatIndex + 1) = LN_Statistik & ": " & Statistik.Length(i) & " " & LN_Anzahl
				sLines(StatIndex + 2) = LN_Min & ": " & Statistik.MinValue(i) & "  (" & Statistik.MinTime(i) & ")"
				sLines(StatIndex + 3) = LN_Max & ": " & Statistik.MaxValue(i) & "  (" & Statistik.MaxTime(i) & ")"
				sLines(StatIndex + 4) = LN_Mittelwert & ": " & Format(Statistik.Mittelwert(i), "0.000")
				sLines(StatIndex + 5) = LN_StdAbweichung & ": " & Format(Statistik.StdAbweichung(i), "0.000")
				'Der MKT-Mittelwert kann nur für die Temperatur berechnet werden (Name der Spalte enthält °C)
				If lwDataTables(0).Columns(i + 3).Text.IndexOf("°") > 0 Then
					' The MKT line is written only when the header has a degree sign after its
					' first character; other columns get an empty line so each block stays 8 lines
					' long.
					sLines(StatIndex + 6) = LN_Total & ": " & Format(Statistik.MKT(i), "0.000")
				Else
					sLines(StatIndex + 6) = ""
				End If
				sLines(StatIndex + 7) = ""
				StatIndex += 8
			Next
			' Cuts the unused slots; with upper bound StatIndex one empty line stays at the end,
			' and AddAlarmStatistic appends after it.
			ReDim Preserve sLines(StatIndex)

			'Beachtet Alarm-Farben und führt zusätzliche Statistik auf
			Dim tabIndexes(lwDataTables.Length - 1) As Integer
			' Every table index is passed in order, so alarm periods can span all tabs.
			For i = 0 To lwDataTables.Length - 1
				tabIndexes(i) = i
			Next
			Me.AddAlarmStatistic(lwDataTables, tabIndexes, sLines, First, Last)

			'Text für das Statistikfeld erzeugen
			If StatisticTab Is Nothing Then
				' Tab and text box are built once; later calls only replace the text.
				StatisticText = New TextBox()
				StatisticText.Multiline = True
				StatisticText.Dock = DockStyle.Fill
				StatisticText.ReadOnly = True
				StatisticText.BackColor = System.Drawing.Color.White
				StatisticText.ScrollBars = ScrollBars.Vertical
				StatisticText.Font = New System.Drawing.Font("Courier New", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

				StatisticTab = New TabPage(LN_Average)
				' The STA-TAB tag keeps this tab out of the Statistik and Export menus, which list
				' only DATA-TAB pages.
				StatisticTab.Tag = "STA-TAB"
				StatisticTab.Controls.Add(StatisticText)
				TabControl1.Controls.Add(StatisticTab)
			End If
			StatisticText.Lines = sLines
			TabControl1.SelectedTab = StatisticTab

		Catch ex As Exception
			' Errors are logged and not rethrown.
			Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub
	''' <summary>
	''' Handles the items built in mnuStatistik_Popup; the menu text is the only key, so the total
	''' label and the tab titles are compared as strings.
	''' </summary>
	Private Sub StatisticClick(ByVal sender As Object, ByVal e As EventArgs)
		Dim TabPage As TabPage
		Me.Cursor = Cursors.WaitCursor
		' sender.text is resolved late-bound on the clicked menu item.
		If sender.text = INI.ReadLanguageFile("[form.frmViewData]", "000331") Then 'total
			Me.GenerateStatistik()
		Else
			For Each TabPage In TabControl1.TabPages
				If sender.text = TabPage.Text Then
					' Expects a data tab's first control to be its ListView and its third a
					' TextBox; every tab whose title matches is processed, so tabs with equal
					' titles each run.
					Me.GenerateStatistik(CType(TabPage.Controls(0), ListView), CType(TabPage.Controls(2), TextBox), TabPage.Text)
				End If
			Next
		End If
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' Same dispatch as StatisticClick, but copies to the clipboard: the visible data for total,
	''' otherwise only the matching tab's ListView items.
	''' </summary>
	Private Sub ExportClick(ByVal sender As Object, ByVal e As EventArgs)
		Dim TabPage As TabPage
		Me.Cursor = Cursors.WaitCursor
		If sender.text = INI.ReadLanguageFile("[form.frmViewData]", "000331") Then 'total
			Me.ExportVisibleToClipboard()
		Else
			For Each TabPage In TabControl1.TabPages
				If sender.text = TabPage.Text Then
					Me.ExportListViewItemsToClipboard(CType(TabPage.Controls(0), ListView), False)
				End If
			Next
		End If
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' Rebuilt on each opening so the list follows tabs added or removed since; clearing first
	''' keeps entries from piling up.
	''' </summary>
	Private Sub mnuStatistik_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuStatistik.Popup
		Dim TabPage As TabPage
		mnuStatistik.MenuItems.Clear()
		mnuStatistik.MenuItems.Add(INI.ReadLanguageFile("[form.frmViewData]", "000331")) 'total
		AddHandler mnuStatistik.MenuItems(mnuStatistik.MenuItems.Count - 1).Click, AddressOf StatisticClick

		For Each TabPage In TabControl1.TabPages
			' Only data tabs are listed; the statistics and notes tabs carry other tags.
			If TabPage.Tag = "DATA-TAB" Then
				mnuStatistik.MenuItems.Add(TabPage.Text)
				AddHandler mnuStatistik.MenuItems(mnuStatistik.MenuItems.Count - 1).Click, AddressOf StatisticClick
			End If
		Next

	End Sub

	''' <summary>
	''' Mirrors mnuStatistik_Popup for the export menu.
	''' </summary>
	Private Sub mnuExport_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExport.Popup
		Dim TabPage As TabPage
		mnuExport.MenuItems.Clear()
		mnuExport.MenuItems.Add(INI.ReadLanguageFile("[form.frmViewData]", "000331")) 'total
		AddHandler mnuExport.MenuItems(mnuExport.MenuItems.Count - 1).Click, AddressOf ExportClick

		For Each TabPage In TabControl1.TabPages
			If TabPage.Tag = "DATA-TAB" Then
				mnuExport.MenuItems.Add(TabPage.Text)
				AddHandler mnuExport.MenuItems(mnuExport.MenuItems.Count - 1).Click, AddressOf ExportClick
			End If
		Next

	End Sub

	''' <summary>
	''' Toggles the notes tab: the first click builds it from NotesTextLines, the next stores the
	''' typed lines back and removes it, so the notes outlive the closed tab.
	''' </summary>
	Private Sub mnuNotes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNotes.Click
		'Im Tab Notes werden Anmerkungen (bzw. Notizen) eingegeben welche auf einem Ausdruck mit den Daten ebenfalls erscheinen
		'------------------------------------------------------------------------------------------------------------------------
		Try
			If NotesTab Is Nothing Then
				NotesText = New TextBox()
				NotesText.Multiline = True
				NotesText.Dock = DockStyle.Fill
				NotesText.ScrollBars = ScrollBars.Vertical
				NotesText.Lines = NotesTextLines

				NotesTab = New TabPage(INI.ReadLanguageFile("[form.frmViewData]", "000215"))
				NotesTab.Tag = "NOTE-TAB"
				NotesTab.Controls.Add(NotesText)
				TabControl1.Controls.Add(NotesTab)
				mnuNotes.Checked = True
				TabControl1.SelectedTab = NotesTab
				' Opening the notes marks the file for a save prompt; closing them does not.
				AskToSaveCurrentFile = True
			Else
				'Notiz wieder schliessen
				NotesTextLines = NotesText.Lines
				TabControl1.Controls.Remove(NotesTab)
				NotesTab = Nothing
				mnuNotes.Checked = False
			End If

		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try

	End Sub

	''' <summary>
	''' Reads the last row of every tab, so each tab needs at least one row; afterwards tab 0 is the
	''' only tab left.
	''' </summary>
	Private Sub ExtractData(ByVal First As Date, ByVal Last As Date)
		'Daten in den einzelnen lwDataTables(0) welche zwischen den beiden Datumswerten (First, Last) liegen werden extrahiert, alles 
		'andere wird gelöscht. Dazu gehören auch die Werte in den Datentabellen lwDataTables(1,2,...). Alle Angaben vom Chart in der Graphic
		'Tabelle werden gelöscht und neu aufgetragen
		'---------------------------------------------------------------------------------------------------------------------------
		Dim iCnt, i, tabindex As Integer
		Dim Time1, Time2 As Date
		Dim ChartLines() As String
		Dim lv1, lv2 As ListViewItem

		Try
			' With a single tab nothing is merged, the rows are only trimmed.
			If TabPages.Length >= 1 Then
				Me.Cursor = Cursors.WaitCursor
				' The virtual view is emptied and unhooked while the real ListView is rebuilt,
				' then resized and hooked again further down.
				lwVirtualTables(0).VirtualListSize = 0
				RemoveHandler lwVirtualTables(0).RetrieveVirtualItem, AddressOf listView1_RetrieveVirtualItem

				' Next row number for rows appended to the end of tab 0.
				iCnt = lwDataTables(0).Items.Count + 1
				'Alle anderen Tabs löschen
				TabPages(0).Text = INI.ReadLanguageFile("[form.frmViewData]", "000601")
				For i = 1 To TabPages.Length - 1
					lwVirtualTables(i).VirtualListSize = 0
					RemoveHandler lwVirtualTables(i).RetrieveVirtualItem, AddressOf listView1_RetrieveVirtualItem

					' Time2 is the last timestamp in tab 0, Time1 the last one in tab i.
					Time2 = CDate(lwDataTables(0).Items(lwDataTables(0).Items.Count - 1).SubItems(1).Text & " " & lwDataTables(0).Items(lwDataTables(0).Items.Count - 1).SubItems(2).Text)
					Time1 = CDate(lwDataTables(i).Items(lwDataTables(i).Items.Count - 1).SubItems(1).Text & " " & lwDataTables(i).Items(lwDataTables(i).Items.Count - 1).SubItems(2).Text)
					'In Tab lwDataTables(0),... den Anfang oder das Ende bestimmen
					If Time1 > Time2 Then
						' Tab i ends later, so its rows are moved to the end of tab 0 and
						' renumbered as they go.
						For Each lv1 In lwDataTables(i).Items
							'Dieselben Werte in den anderen 1-wire adapter Tabs löschen
							lwDataTables(i).Items.Remove(lv1)
							lv1.Text = CStr(iCnt)
							iCnt = iCnt + 1
							lwDataTables(0).Items.Add(lv1)
						Next
					Else
						'Insert Position für Lines irgendwo im sort. Array (von Hinten) suchen
						For tabindex = lwDataTables(0).Items.Count - 1 To 0 Step -1
							' Scans tab 0 backwards for the last row earlier than tab i's final
							' timestamp; if there is none, tabindex ends at -1 and insertion
							' starts at position 0.
							Time2 = CDate(lwDataTables(0).Items(tabindex).SubItems(1).Text & " " & lwDataTables(0).Items(tabindex).SubItems(2).Text)
							If Time2 < Time1 Then Exit For
						Next
						'In alle anderen Tabellen auch die Lines anpassen
						For Each lv2 In lwDataTables(i).Items
							' Incrementing before each insert puts tab i's rows one after another,
							' in their own order.
							tabindex = tabindex + 1
							lwDataTables(i).Items.Remove(lv2)
							'Die Zeile in die Tabelle einfügen
							lwDataTables(0).Items.Insert(tabindex, lv2)
						Next
					End If
				Next

				lwDataTables(0).BeginUpdate()
				Try
					'Alle überflüssigen Zeilen von lwDataTables(0) löschen
					iCnt = 1 'Start beim ersten Eintrag
					' Rows outside First..Last are dropped and the rest renumbered from 1, which
					' also renumbers the rows inserted above.
					For Each lv1 In lwDataTables(0).Items
						Time2 = CDate(lv1.SubItems(1).Text & " " & lv1.SubItems(2).Text)
						If Time2 < First Or Time2 > Last Then
							lwDataTables(0).Items.Remove(lv1)
						Else
							lv1.Text = CStr(iCnt)
							iCnt = iCnt + 1
						End If
					Next
				Finally
					lwDataTables(0).EndUpdate()
				End Try

				' Hooking the handler again after the size is set lets the virtual view read rows
				' from the trimmed table.
				lwVirtualTables(0).VirtualListSize = lwDataTables(0).Items.Count
				AddHandler lwVirtualTables(0).RetrieveVirtualItem, AddressOf listView1_RetrieveVirtualItem

				'Alle anderen Tabs und Textfelder löschen - Die Graphik wird nachher angepasst werden - Chart aktualisieren
				For i = 1 To TabPages.Length - 1
					' Removes the other tab pages; the arrays are then shrunk to element 0 so
					' later loops see one table.
					TabControl1.TabPages.Remove(TabPages(i))
				Next
				ReDim Preserve lwDataTables(0)
				ReDim Preserve lwVirtualTables(0)
				ReDim Preserve TabPages(0)
				ReDim Preserve txtDataHeader(0)

				If Chart1.ChartLabels.LabelsCollection.Count > 0 Then
					'erfasste Textzeilen löschen und erneut in der Graphik auftragen(Von 1-AnzahlLines werden die Eigenschaften als Text zwischengespeichert)
					ReDim ChartLines(Math.Max(100, Chart1.ChartLabels.LabelsCollection.Count * 6)) : ChartLines(0) = "[#L]"
					Dim Index, Left, Right As Integer

					For i = 0 To Chart1.ChartLabels.LabelsCollection.Count - 1
						Left = Chart1.ChartLabels(i).AttachMethodData.GroupIndex
						Right = Chart1.ChartLabels(i).AttachMethodData.SeriesIndex

						' Index is -1 for a label without a series, 0 for group 0 and 1 for any
						' other group.
						If Right = -1 Then
							Index = -1
						ElseIf Left = 0 Then
							Index = 0
						Else
							Index = 1
						End If

						ChartLines(i * 6 + 1) = "Index=" & CStr(Index)
						ChartLines(i * 6 + 2) = "Orientation=" & CStr(Chart1.ChartLabels(i).Compass)
						ChartLines(i * 6 + 3) = "Text=" & Chart1.ChartLabels(i).Text
						ChartLines(i * 6 + 4) = "XPos=" & Format(Date.FromOADate(Chart1.ChartLabels(i).AttachMethodData.X), "")
						ChartLines(i * 6 + 5) = "YPos=" & Format(Chart1.ChartLabels(i).AttachMethodData.Y, "0.000")
						ChartLines(i * 6 + 6) = ""
					Next
				End If

				'Graph aktualisieren
				Chart1.Clear()
				' ShowChart redraws from the trimmed table, then the saved labels are read back;
				' ChartLines stays Nothing when there were no labels.
				Me.ShowChart(-1)
				If Not ChartLines Is Nothing Then Chart1.ReadLabels(ChartLines)

				TabControl1.SelectedIndex = 0
				Me.Cursor = Cursors.Default

			End If
		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try

	End Sub


End Class

' Shows loaded log files in a chart (mChart) and in tab pages, one per file, each holding a
' virtual list of measurements under a header text box, plus optional signature and notices tabs.
' TabPagesLogFileDict maps each data tab to its LogFile and is the state most handlers read.
' Single-file actions such as save, sign, notices and add calculation go through GetSingleLogFile,
' which yields a file only when exactly one is loaded. Handlers pass exceptions to Var.Event_Logg
' instead of letting them escape, and chart label changes and notice edits set AskSave on the
' file.
Imports CSharpClasses
Imports C = RoChart.RoChart.eUtil

Partial Public Class frmViewData2
    Inherits System.Windows.Forms.Form

#Region "Felder"

#End Region
#Region "Eventhandler"
    ''' <summary>
    ''' Saves the single loaded file back to its own path, choosing the writer by whether the
    ''' lower-cased file name ends in "xls" or "log". With any other ending r stays Nothing and
    ''' nothing is written or reported. On success AskSave is cleared; on failure the writer's error
    ''' message is shown.
    ''' </summary>
    Private Sub SpeichernToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SpeichernToolStripMenuItem.Click
        Try
            Dim lf As LogFile = GetSingleLogFile()
            If lf Is Nothing Then Exit Sub
            ' Chart labels are copied into the LogFile first so the saved file contains them.
            mChart.LabelsToLogfile(lf)
            Dim r As SaveLogResult
            If lf.FileName.ToLower.EndsWith("xls") Then
                r = SaveToXLS(New List(Of LogFile) From {lf}, lf.FullPath)
            ElseIf lf.FileName.ToLower.EndsWith("log") Then
                r = SaveToLOG(New List(Of LogFile) From {lf}, lf.FullPath)
            End If
            If r IsNot Nothing Then
                If r.SaveOkay Then
                    lf.AskSave = False
                Else
                    MsgBox(r.ErrorMsg, MsgBoxStyle.Exclamation)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Save As works on all loaded files together and does nothing when none are loaded.
    ''' </summary>
    Private Sub SpeichernUnternToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SpeichernUnternToolStripMenuItem.Click
        Try
            Dim lfList As List(Of LogFile) = GetAllLogFiles()
            If lfList.Count < 1 Then Exit Sub
            SaveAllAs(lfList)
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub


    ''' <summary>
    ''' After OK, each checked CheckBox in the dialog's panel is matched to tab pages by caption
    ''' text. Every tab with an equal caption is added, so tabs sharing a caption are all printed.
    ''' Order follows the checkboxes, then tab order.
    ''' </summary>
    Private Sub AuswahlDruckenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AuswahlDruckenToolStripMenuItem.Click
        Try
            Dim frmSelect As New frmSelectPrintDataDialog(Me.tabCtrl.TabPages)
            If frmSelect.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim selectedTabs As New List(Of TabPage)
                For Each c As Windows.Forms.Control In frmSelect.flpSelectPrints.Controls
                    If TypeOf c Is CheckBox Then
                        Dim chkb As CheckBox = DirectCast(c, CheckBox)
                        If chkb.Checked Then
                            For Each t As TabPage In tabCtrl.TabPages
                                If t.Text.Equals(c.Text) Then
                                    selectedTabs.Add(t)
                                End If
                            Next
                        End If
                    End If
                Next
                PrintTabs(selectedTabs)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one combined report from every loaded file: labels are copied into each LogFile, one
    ''' SingleReport is made per file, then CreateMultiReport runs. The chart's current x-axis range
    ''' and roller position are passed on so the report matches what is on screen. The Finally block
    ''' restores the cursor even when a step throws.
    ''' </summary>
    Private Sub ReportErstellenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReportErstellenToolStripMenuItem.Click
        Try
            If TabPagesLogFileDict.Count <= 0 Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Dim logFiles As New List(Of LogFile)(TabPagesLogFileDict.Values)
            Dim dataRep As New DataReport
            For Each lf As LogFile In logFiles
                mChart.LabelsToLogfile(lf)
                dataRep.Reports.Add(SingleReport.CreateFromLogFile(lf))
            Next
            dataRep.CreateMultiReport()

            Dim frmcrRep As New frmCreateReport
            frmcrRep.SetData(dataRep)
            frmcrRep.SetChartScale(mChart.GetXAxisMinDate(), mChart.GetXAxisMaxDate)
            frmcrRep.SetRollerPos(mChart.GetRollerXPosition())
            frmcrRep.ShowDialog()
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub SignierenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SignierenToolStripMenuItem.Click
        Try
            Dim lf As LogFile = GetSingleLogFile()
            If lf Is Nothing Then Exit Sub
            ' The dialog gets the file path, and the signature is only applied when it reports the
            ' user as validated.
            Dim frmSign As New frmElelctronicSig(lf.FullPath)
            frmSign.ShowDialog()
            If frmSign.userValidated Then
                ' Trims the existing signature and appends two newlines as a separator. For
                ' example, "A" followed by new lines "x", "[#E]y" and "z" becomes "A", a blank
                ' line, then "x" and "z", each ending in a newline.
                lf.SignatureStr = String.Format("{0}{1}{1}", lf.SignatureStr.Trim, Environment.NewLine)
                For Each line As String In frmSign.SignatureString.Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
                    ' Lines starting with "[#e]" in any letter case are dropped; empty lines were
                    ' already removed by the split.
                    If Not line.ToLower.StartsWith("[#e]") Then
                        lf.SignatureStr += String.Format("{0}{1}", line.Trim(), Environment.NewLine)
                    End If
                Next
                lf.HasSignature = True
                ' Refreshes the signature tab, creating it if this is the first signed file.
                Me.AddUpdateSignaturePage()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Try
            Me.Close()
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    Private Sub AnsichtToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles AnsichtToolStripMenuItem.DropDownOpening
        ' Notices need exactly one loaded file, the same condition GetSingleLogFile uses, so the
        ' item is disabled otherwise.
        NotizenToolStripMenuItem.Enabled = (TabPagesLogFileDict.Count = 1)
    End Sub

    Private Sub NotizenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NotizenToolStripMenuItem.Click
        ' Checked is toggled before AddUpdateNoticesPage because that method reads it to decide
        ' between creating and removing the tab. After removal NoticesTextBox is Nothing, so no
        ' tab is selected.
        Me.NotizenToolStripMenuItem.Checked = Not Me.NotizenToolStripMenuItem.Checked
        AddUpdateNoticesPage()
        If NotizenToolStripMenuItem.Enabled AndAlso Me.NoticesTextBox IsNot Nothing Then
            Dim notizenTab As TabPage = DirectCast(Me.NoticesTextBox.Parent, TabPage)
            tabCtrl.SelectedTab = notizenTab
        End If
    End Sub
    Private Sub ManuellSkalierenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ManuellSkalierenToolStripMenuItem.Click
        Try
            ' The dialog is prefilled with the chart's current range; each date and time picker
            ' pair starts from the same value.
            Dim xMin As DateTime = mChart.GetXAxisMinDate()
            Dim xMax As DateTime = mChart.GetXAxisMaxDate()

            Dim frmx As New frmScaleXAxis
            frmx.DateMin.Value = xMin
            frmx.TimeMin.Value = xMin
            frmx.DateMax.Value = xMax
            frmx.TimeMax.Value = xMax
            If frmx.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Recombines the date part of one picker with the time of day of the other.
                Dim newXMin As DateTime = frmx.DateMin.Value.Date.Add(frmx.TimeMin.Value.TimeOfDay)
                Dim newXMax As DateTime = frmx.DateMax.Value.Date.Add(frmx.TimeMax.Value.TimeOfDay)
                ' An end before the start is replaced by start plus one day. For example, start
                ' 10:00 and end 09:00 on the same day gives an end of 10:00 the next day.
                If newXMax < newXMin Then newXMax = newXMin.AddDays(1)
                mChart.SetXAxisScale(newXMin, newXMax)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    Private Sub ExtrasToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles ExtrasToolStripMenuItem.DropDownOpening
        Me.BerechnungHinzufügenToolStripMenuItem.Enabled = CanCalc()
    End Sub

    Private Sub tsmnuCalcStats_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles tsmnuCalcStats.DropDownOpening
        ' The submenu is rebuilt on every opening so it lists the files currently loaded. The
        ' first entry has no Tag and stands for the visible chart area across all files. The
        ' others carry their LogFile in Tag, which AddStatistic_Click uses to tell them apart.
        tsmnuCalcStats.DropDownItems.Clear()
        AddHandler tsmnuCalcStats.DropDownItems.Add(LNG(331, "SichtbarerChartberei")).Click, AddressOf AddStatistic_Click
        For Each tp As LogFile In TabPagesLogFileDict.Values
            With tsmnuCalcStats.DropDownItems.Add(tp.FileName)
                .Tag = tp
                AddHandler .Click, AddressOf AddStatistic_Click
            End With
        Next
    End Sub
    Private Sub tsmnuExportData_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles tsmnuExportData.DropDownOpening
        ' Built the same way as the statistics submenu; Export_Click tells the entries apart by
        ' Tag.
        tsmnuExportData.DropDownItems.Clear()
        AddHandler tsmnuExportData.DropDownItems.Add(LNG(331, "SichtbarerChartberei")).Click, AddressOf Export_Click
        For Each tp As LogFile In TabPagesLogFileDict.Values
            With tsmnuExportData.DropDownItems.Add(tp.FileName)
                .Tag = tp
                AddHandler .Click, AddressOf Export_Click
            End With
        Next
    End Sub
    ''' <summary>
    ''' A file entry computes statistics over that whole file. The visible-area entry uses all
    ''' loaded files limited to the chart's current x-axis range. The statistics tab is then created
    ''' or updated and selected.
    ''' </summary>
    Private Sub AddStatistic_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim lfList As New List(Of LogFile)
            ' Nothing assigned to a DateTime gives DateTime.MinValue, so together with MaxValue
            ' the range takes in every timestamp.
            Dim xMin As DateTime = Nothing
            Dim xMax As DateTime = DateTime.MaxValue
            Dim mItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
            If mItem.Tag IsNot Nothing AndAlso TypeOf mItem.Tag Is LogFile Then
                lfList.Add(DirectCast(mItem.Tag, LogFile))
            Else
                lfList.AddRange(Me.TabPagesLogFileDict.Values)
                xMin = mChart.GetXAxisMinDate()
                xMax = mChart.GetXAxisMaxDate()
            End If
            Dim stats As List(Of LogFileStatistics) = CalcStatistics(lfList, xMin, xMax)
            AddUpdateStatsPage(lfList, stats)
            Dim statsTab As TabPage = DirectCast(Me.StatisticsTextBox.Parent, TabPage)
            tabCtrl.SelectedTab = statsTab
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
    ''' <summary>
    ''' A file entry finds its tab by reference equality with the tagged LogFile and exports that
    ''' tab's list view. The visible-area entry exports chart data instead.
    ''' </summary>
    Private Sub Export_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim mItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
            If mItem.Tag IsNot Nothing AndAlso TypeOf mItem.Tag Is LogFile Then
                'exportLogfile
                Dim lvTab As ListView = Nothing
                For Each kvp As KeyValuePair(Of TabPage, LogFile) In TabPagesLogFileDict
                    If kvp.Value Is mItem.Tag Then
                        ' AddLogFile adds the ListView before the splitter and text box, which
                        ' makes it Controls(0); changing that add order would break this cast.
                        lvTab = DirectCast(kvp.Key.Controls(0), ListView)
                        Exit For
                    End If
                Next
                If lvTab IsNot Nothing Then
                    ExportFileData(lvTab, False)
                End If
            Else
                'exportAll
                ExportChartVisibleData()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' The dialog supplies the calculation and a reference pressure, and the first temperature
    ''' column of the single file is the default. With two or more such columns the user picks one,
    ''' and cancelling that choice aborts without adding anything.
    ''' </summary>
    Private Sub BerechnungHinzufügenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BerechnungHinzufügenToolStripMenuItem.Click
        Try
            Dim calcFrm As New frmCalcSelect
            If calcFrm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim calc As Command.eCalculations = calcFrm.SelectedCalc
                Dim refPressure As Single = calcFrm.Pressure
                Dim lf As LogFile = GetSingleLogFile()
                Dim tempList As List(Of Integer) = GetTempIndexes(lf)
                Dim idx As Integer = tempList.Item(0)
                If tempList.Count >= 2 Then
                    Dim tempStrings As New List(Of String)
                    For Each i As Integer In tempList
                        ' Shows 1-based column numbers; index 2 appears as "3 - Name[Unit]". The
                        ' picker's SelIndex indexes tempList in this same order.
                        tempStrings.Add(String.Format("{0} - {1}[{2}]", i + 1, lf.UnitInfos(i).Name, lf.UnitInfos(i).Unit))
                    Next
                    Dim frm As New frmColTempSelect()
                    frm.ComboBox1.Items.Clear()
                    frm.ComboBox1.Items.AddRange(tempStrings.ToArray)
                    frm.ComboBox1.SelectedIndex = 0
                    If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        idx = tempList(frm.SelIndex)
                    Else
                        Exit Sub
                    End If
                End If
                AddCalc(calc, refPressure, idx)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
#Region "ToolStripButtonClick-Events"
    Private Sub tsbtPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtPrint.Click
        Try
            ' The toolbar print covers only the currently selected tab, unlike the menu's
            ' selection dialog.
            PrintTabs(New List(Of TabPage) From {tabCtrl.SelectedTab})
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Label mode and alarm zones are mutually exclusive. Turning labels on clicks the checked
    ''' alarm button, which unchecks itself and hides the zones. That click takes its "off" branch
    ''' and does not click back, so the pair cannot recurse.
    ''' </summary>
    Private Sub tsbtLabels_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtLabels.Click
        Try
            Me.tsbtLabels.Checked = Not Me.tsbtLabels.Checked
            If tsbtLabels.Checked Then
                If Me.tsbtAlarmZones.Checked Then
                    Me.tsbtAlarmZones.PerformClick()
                End If
                ' Selector lets the chart place labels; None turns label editing off.
                Me.mChart.SetUtil(C.Selector)
            Else
                Me.mChart.SetUtil(C.None)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    Private Sub tsbtAlarmZones_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtAlarmZones.Click
        Try
            Me.tsbtAlarmZones.Checked = Not Me.tsbtAlarmZones.Checked
            If tsbtAlarmZones.Checked Then
                ' Mirror of tsbtLabels_Click: an active label mode is switched off before zones
                ' are shown.
                If Me.tsbtLabels.Checked Then Me.tsbtLabels.PerformClick()
                Me.mChart.ShowAlarmZones()
            Else
                Me.mChart.HideAlarmZones()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    Private Sub tsbtResetScale_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtResetScale.Click
        Try
            Me.mChart.ResetScales()
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    Private Sub tsbtReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtReport.Click
        ' Reuses the menu handler so the toolbar and menu produce the same report.
        Me.ReportErstellenToolStripMenuItem.PerformClick()
    End Sub
#End Region
#Region "Helpmenü"
    Private Sub HilfeToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HilfeToolStripMenuItem1.Click
        Try
            Hw4Help.ShowDocument(Hw4Help.Category.HW4_Chart)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub ÜberToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ÜberToolStripMenuItem.Click
        Try
            Dim ov As New frmabout
            ov.ShowDialog()
            ' Disposed explicitly because a form shown with ShowDialog is not disposed when it
            ' closes.
            ov.Dispose()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region
#End Region
#Region "private Methoden"
    ''' <summary>
    ''' Adds one data tab per file and registers it in TabPagesLogFileDict. The caption gets a CRC
    ''' error marker and red text when the file failed its check, plus four trailing spaces.
    ''' </summary>
    Private Sub AddLogFile(ByVal logFile As LogFile)
        Dim tabPageTitle As String = logFile.FileName
        If logFile.HasCRCError Then
            tabPageTitle = String.Format("{0} [{1}]", tabPageTitle, LNG(1110, "CRC Error"))
        End If
        tabPageTitle += "".PadRight(4)

        Dim tabPage As New TabPage(tabPageTitle)
        tabPage.Tag = logFile
        If logFile.HasCRCError Then tabPage.ForeColor = Color.Red
        ' Finds the position after the last tab tagged with a LogFile so data tabs stay together
        ' in load order. For example, with tabs [chart, A, B, signature] the result is 3, so the
        ' new tab goes between B and signature. With no data tabs yet it goes at index 1, after
        ' the first page.
        Dim toInsertBefore As Integer = -1
        For i As Integer = 0 To Me.tabCtrl.TabPages.Count - 1
            Dim c As TabPage = Me.tabCtrl.TabPages(i)
            If TypeOf c.Tag Is LogFile Then
                toInsertBefore = i + 1
            End If
        Next
        If toInsertBefore <> -1 Then
            Me.tabCtrl.TabPages.Insert(toInsertBefore, tabPage)
        Else
            'Insert after first Tabpage
            Me.tabCtrl.TabPages.Insert(1, tabPage)
        End If

        Dim lv As New ListView()
        lv.Tag = logFile
        lv.Dock = DockStyle.Fill
        lv.View = View.Details
        lv.GridLines = True
        lv.FullRowSelect = True
        ' Virtual mode builds rows only on request through GetVirtualItem, so large files are not
        ' copied into ListViewItems. The row count equals the number of data entries.
        lv.VirtualMode = True
        lv.VirtualListSize = logFile.Data.Count
        ' Three fixed columns come first, then one per unit; GetVirtualItem relies on this layout
        ' when it skips three columns.
        lv.Columns.Add(LNG(1200, "Nr"), 50, HorizontalAlignment.Center)
        lv.Columns.Add(LNG(1201, "Datum"), 80, HorizontalAlignment.Center)
        lv.Columns.Add(LNG(1202, "Zeit"), 80, HorizontalAlignment.Center)
        For Each u As LogFile.UnitInfo In logFile.UnitInfos
            lv.Columns.Add(u.Name, 100, HorizontalAlignment.Center)
        Next
        tabPage.Controls.Add(lv)

        ' Docking works in reverse add order, so the header text box sits at the top, the splitter
        ' below it lets the user resize it, and the list fills the rest.
        Dim splitter As New Splitter
        splitter.Dock = DockStyle.Top
        tabPage.Controls.Add(splitter)

        Dim infoTextBox As New TextBox
        infoTextBox.Text = logFile.Header.FullString
        infoTextBox.Dock = DockStyle.Top
        infoTextBox.Height = 200
        infoTextBox.Multiline = True
        infoTextBox.ReadOnly = True
        infoTextBox.BackColor = Color.White
        infoTextBox.ScrollBars = ScrollBars.Vertical
        infoTextBox.Font = New Font(FontFamily.GenericMonospace, 8.25!)
        If logFile.HasCRCError Then infoTextBox.ForeColor = Color.Red
        tabPage.Controls.Add(infoTextBox)

        AddHandler lv.RetrieveVirtualItem, AddressOf GetVirtualItem
        TabPagesLogFileDict.Add(tabPage, logFile)
    End Sub
    ''' <summary>
    ''' Supplies a row on demand from the LogFile in the list's Tag: a 1-based row number, date,
    ''' time, then one cell per value column. A cell stays empty when the entry has no value there
    ''' or there is no unit info for it.
    ''' </summary>
    Private Sub GetVirtualItem(ByVal sender As Object, ByVal e As RetrieveVirtualItemEventArgs)
        Dim lv As ListView = DirectCast(sender, ListView)
        Dim lf As LogFile = DirectCast(lv.Tag, LogFile)
        Dim entry As LogFile.Entry = lf.Data.Item(e.ItemIndex)
        Dim lvi As New ListViewItem((e.ItemIndex + 1).ToString())
        lvi.SubItems.Add(entry.TimeStamp.ToShortDateString)
        lvi.SubItems.Add(entry.TimeStamp.ToLongTimeString)
        ' Without this the per-cell BackColor set below would be ignored and the row style used.
        lvi.UseItemStyleForSubItems = False
        ' Columns.Count - 4 is the last value index, because three fixed columns come first.
        For cnt As Integer = 0 To lv.Columns.Count - 4
            If entry.Values.Count > cnt AndAlso lf.UnitInfos.Count > cnt Then
                Dim tempValue As Single = entry.Values(cnt)
                Dim uInfo As LogFile.UnitInfo = lf.UnitInfos(cnt)
                ' Format "0.00##" gives two to four decimals: 2 becomes "2.00" and 3.14159 becomes
                ' "3.1416".
                Dim vStr As String = tempValue.ToString("0.00##")
                If Single.IsNaN(tempValue) Or Single.IsInfinity(tempValue) Then vStr = "-.-"
                Dim sI As ListViewItem.ListViewSubItem = lvi.SubItems.Add(vStr)
                ' The checks run low, then mid, then high priority, and a later match overwrites
                ' an earlier colour, so the most severe limit crossed wins. A value below both the
                ' low- and mid-priority low limits ends up with the mid colour. Comparisons with
                ' NaN are false, so "-.-" cells stay uncoloured.
                If tempValue < uInfo.Alarms.LowAlarmLowPriorty Then sI.BackColor = System.Drawing.Color.FromArgb(Var.INI.AlarmSettings.LowPriorityColor)
                If tempValue > uInfo.Alarms.HighAlarmLowPriorty Then sI.BackColor = System.Drawing.Color.FromArgb(Var.INI.AlarmSettings.LowPriorityColor)
                If tempValue < uInfo.Alarms.LowAlarmMidPriorty Then sI.BackColor = System.Drawing.Color.FromArgb(Var.INI.AlarmSettings.MidPriorityColor)
                If tempValue > uInfo.Alarms.HighAlarmMidPriorty Then sI.BackColor = System.Drawing.Color.FromArgb(Var.INI.AlarmSettings.MidPriorityColor)
                If tempValue < uInfo.Alarms.LowAlarmHighPriorty Then sI.BackColor = System.Drawing.Color.FromArgb(Var.INI.AlarmSettings.HighPriorityColor)
                If tempValue > uInfo.Alarms.HighAlarmHighPriorty Then sI.BackColor = System.Drawing.Color.FromArgb(Var.INI.AlarmSettings.HighPriorityColor)
            Else
                lvi.SubItems.Add("")
            End If
        Next
        e.Item = lvi
    End Sub
    Private Sub RebuildChart()
        ' Copies the dictionary values into an array sized to the file count and hands all loaded
        ' files to the chart at once.
        Dim lf(TabPagesLogFileDict.Count - 1) As LogFile
        TabPagesLogFileDict.Values.CopyTo(lf, 0)
        mChart.SetLogFiles(lf)
    End Sub

    ''' <summary>
    ''' Collects the signatures of every signed file, joined by a blank line. The signature tab is
    ''' created once, appended at the end and tagged with STR_TAG_SIGNATURE; later calls only
    ''' replace its text. With no signed file the tagged tab is removed and the field cleared, so a
    ''' later signature recreates it.
    ''' </summary>
    Private Sub AddUpdateSignaturePage()
        Dim sigPageText As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000602")
        Dim hasSignature As Boolean = False
        Dim signatures As New List(Of String)
        For Each lf As LogFile In Me.TabPagesLogFileDict.Values
            If lf.HasSignature Then
                hasSignature = True
                signatures.Add(lf.SignatureStr)
            End If
        Next
        Dim allSig As String = String.Join(vbCrLf & vbCrLf, signatures.ToArray)
        If hasSignature Then
            If Me.SignatureTextBox Is Nothing Then
                Me.SignatureTextBox = New TextBox
                Me.SignatureTextBox.Multiline = True
                Me.SignatureTextBox.Dock = DockStyle.Fill
                Me.SignatureTextBox.ReadOnly = True
                Me.SignatureTextBox.BackColor = Color.White
                Me.SignatureTextBox.ScrollBars = ScrollBars.Vertical
                Me.SignatureTextBox.Font = New Font(FontFamily.GenericMonospace, 8.25!)
                Dim tabPage As New TabPage(sigPageText & "".PadRight(4))
                tabPage.Tag = frmViewData2.STR_TAG_SIGNATURE
                tabPage.Controls.Add(Me.SignatureTextBox)
                Me.tabCtrl.TabPages.Add(tabPage)
            End If
            Me.SignatureTextBox.Text = allSig
        Else
            'remove
            For Each tp As TabPage In tabCtrl.TabPages
                If TypeOf tp.Tag Is String AndAlso CStr(tp.Tag).Equals(STR_TAG_SIGNATURE) Then
                    tabCtrl.TabPages.Remove(tp)
                    tp.Dispose()
                    tp = Nothing
                    Me.SignatureTextBox = Nothing
                    ' Leaving right after Remove avoids continuing a For Each over the collection
                    ' that was just changed.
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The notices tab exists only while exactly one file is loaded and the menu item is checked,
    ''' and it shows that file's NoticesStr as editable text. Otherwise the menu item is unchecked
    ''' so it matches, and the tagged tab is removed and the field cleared.
    ''' </summary>
    Private Sub AddUpdateNoticesPage()
        Dim noticesPageText As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "000215")
        Dim currentLogFile As LogFile = GetSingleLogFile()
        If currentLogFile IsNot Nothing AndAlso NotizenToolStripMenuItem.Checked Then
            If Me.NoticesTextBox Is Nothing Then
                Me.NoticesTextBox = New TextBox
                Me.NoticesTextBox.Multiline = True
                Me.NoticesTextBox.Dock = DockStyle.Fill
                Me.NoticesTextBox.ReadOnly = False
                Me.NoticesTextBox.BackColor = Color.White
                Me.NoticesTextBox.ScrollBars = ScrollBars.Vertical
                Me.NoticesTextBox.Font = New Font(FontFamily.GenericMonospace, 8.25!)
                Dim tabPage As New TabPage(noticesPageText & "".PadRight(4))
                tabPage.Tag = frmViewData2.STR_TAG_NOTICES
                tabPage.Controls.Add(Me.NoticesTextBox)
                Me.tabCtrl.TabPages.Add(tabPage)
            End If
            Me.NoticesTextBox.Text = currentLogFile.NoticesStr
            ' Edits are written back to the single loaded file and mark it as needing to be saved.
            AddHandler NoticesTextBox.TextChanged, Sub()
                                                       Dim lf As LogFile = GetSingleLogFile()
                                                       If lf IsNot Nothing Then
                                                           lf.NoticesStr = NoticesTextBox.Text
                                                           lf.AskSave = True
                                                       End If
                                                   End Sub
        Else
            'remove
            NotizenToolStripMenuItem.Checked = False
            For Each tp As TabPage In tabCtrl.TabPages
                If TypeOf tp.Tag Is String AndAlso CStr(tp.Tag).Equals(STR_TAG_NOTICES) Then
                    tabCtrl.TabPages.Remove(tp)
                    tp.Dispose()
                    tp = Nothing
                    Me.NoticesTextBox = Nothing
                    Exit Sub
                End If
            Next
        End If
    End Sub
    Private Sub Chart_LabelsChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' With several files loaded no file is marked, because GetSingleLogFile returns Nothing.
        Dim lf As LogFile = GetSingleLogFile()
        If lf IsNot Nothing Then lf.AskSave = True
    End Sub
    ''' <summary>
    ''' Returns the only loaded file, or Nothing when zero or several are loaded; callers use
    ''' Nothing as the signal to do nothing. The loop returns on its first value because dictionary
    ''' values cannot be indexed directly.
    ''' </summary>
    Private Function GetSingleLogFile() As LogFile
        If Me.TabPagesLogFileDict.Count <> 1 Then Return Nothing
        For Each lf As LogFile In Me.TabPagesLogFileDict.Values
            Return lf
        Next
        Return Nothing
    End Function
#End Region
End Class

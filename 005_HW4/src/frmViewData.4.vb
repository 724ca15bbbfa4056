' Lets the user print, report on, save and inspect logged data in a tabbed viewer holding a chart,
' one tab per loaded data set and optional statistic, note and signature tabs. The print path goes
' from a menu or toolbar click to mnuPrint_Click, which picks a printer by the selected tab's Tag;
' the chart path builds a header title and footer lines first and uses the footer count to pick a
' page handler. AddTabPage grows four parallel arrays (pages, virtual lists, backing lists, header
' boxes) that share one index, and the footer and virtual-list code rely on that index. Most
' handlers catch exceptions and pass them to Var.Event_Logg instead of rethrowing.
Imports System
Imports System.IO
Imports System.Text
Imports RoChart
Imports C1.Win.C1Chart



Partial Public Class frmViewData
   Inherits System.Windows.Forms.Form

#Region "Var.Declaration"

#Region "DataView objects"
#End Region

   'VisualTools:

#End Region

#Region "Controls"

#End Region

#Region "print chart"


   '*******************************************************************************************
   'Function   : PrintChart
   '
   'Parameters : None.
   '
   'Returns    : None.
   '
   'Description: Creates instance of printDocument object, opens dialog box through print settings,
   'creates fonts,margin settings and calls pagePrint event handler
   'Modification history:
   '
   '20140612: PDF support
   '*******************************************************************************************
   Private Sub PrintChart()

      ' The document and dialog are created on each call, so PrintPage handlers added below belong
      ' to this print run only.
      Dim printDoc As New System.Drawing.Printing.PrintDocument
      Dim PrintDialog1 As New PrintDialog

      Dim nPageIndex As Integer = 1
      Try
         ' Only whole-document printing to a real printer is offered; file output, page ranges,
         ' current page and selection are all switched off.
         With PrintDialog1
            .AllowPrintToFile = False
            .AllowCurrentPage = False
            .AllowSelection = False
            .AllowSomePages = False
            .UseEXDialog = True
         End With
         If PrintDialog1.ShowDialog = DialogResult.OK Then

            '20130916
            Chart1.Header.Text = CurrentPrintTab.Text
            ' The title must be built before the footer lines, because CreateChartFooterLines may
            ' reset ChartTitleLine to an empty string when more than one data tab is counted.
            ChartTitleLine = CreateChartHeaderText()

            ' The returned footer line count decides the page layout below; with a license ID of
            ' 24 it is always 0.
            Dim n As Integer = CreateChartFooterLines()
            printDoc.PrinterSettings = PrintDialog1.PrinterSettings

            ' printFont is a shared field that the PrintPage handlers read while the page is
            ' drawn.
            printFont = New System.Drawing.Font("Arial", 10)

            printDoc.DefaultPageSettings.Margins.Top = 40
            printDoc.DefaultPageSettings.Margins.Bottom = 40
            printDoc.DefaultPageSettings.Margins.Left = 50
            printDoc.DefaultPageSettings.Margins.Right = 40
            ' Portrait orientation is forced whatever the printer's default setting is.
            printDoc.DefaultPageSettings.Landscape = False '20140612: PDF support

            '20130916
            If n > 16 Then
               ' More than 16 footer lines selects the second page handler. Example: three data
               ' tabs with all five print options on give 3 × 7 lines plus one user line = 22, so
               ' pd_PrintChart2 is used.
               AddHandler printDoc.PrintPage, AddressOf pd_PrintChart2
            Else
               AddHandler printDoc.PrintPage, AddressOf pd_PrintChart
            End If
            ' Print runs the attached PrintPage handler synchronously; any failure up to here,
            ' including a bad tab index in the helpers, is logged by the Catch below.
            printDoc.Print()
         End If
      Catch ex As Exception
         Var.Event_Logg(ex.Message, ex.StackTrace)
      End Try
   End Sub

   ''' <summary>
   ''' Fills the shared ChartFooterLines list with per-data-tab info lines and returns how many
   ''' lines it holds, which PrintChart compares against 16.
   ''' </summary>
   Private Function CreateChartFooterLines() As Integer
      Dim i As Integer
      ' irx starts at 1 and counts data tabs from page index 2 onward, so irx > 1 means at least
      ' two data tabs exist (page 1 plus at least one more).
      Dim irx As Integer = 1
      Dim Info As tsHeaderInfo
      Dim Fi As Integer = 2
      For i = Fi To TabControl1.TabCount - 1  'Sample-tab

         If TabControl1.TabPages(i).Tag = "DATA-TAB" Then
            irx += 1
         End If

      Next i

      ' With this license ID the footer is left empty and the chart prints with no info lines; the
      ' list is still replaced so the print handlers never see stale lines.
      If IniFile.StrLiscense.ByLiscenseID = 24 Then
         ChartFooterLines = New List(Of String)

         Return ChartFooterLines.Count
      End If

      ChartFooterLines = New List(Of String)

      ' With several data tabs the combined title is cleared and each tab's name is printed in its
      ' own footer block instead.
      If irx > 1 Then ChartTitleLine = ""

      ' Page 0 is skipped; page i reads header box i - 1, so this assumes exactly one page comes
      ' before the data tabs, matching the order in which AddTabPage adds them.
      For i = 1 To TabControl1.TabCount - 1  'Sample-tab
         '20131204: use TextBox
         If TabControl1.TabPages(i).Tag = "DATA-TAB" Then

            '20131204: use TextBox
            Info = GetHeaderInfo(txtDataHeader(i - 1).Lines)
            If irx > 1 Then

               ' The tab name line is written only when there are several data tabs, since a
               ' single tab is already named in the title.
               ChartFooterLines.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "000021") & ": " & TabControl1.TabPages(i).Text)
            End If
            ' Each of the following lines is controlled by its own viewer setting, so a tab's
            ' block holds zero to five info lines.
            If IniFile.StrViewData.PrintProcessName Then
               ChartFooterLines.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "000022") & ": " & Info.ProzessName)
            End If
            If IniFile.StrViewData.PrintDeviceName Then
               ChartFooterLines.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "000023") & ": " & Info.DeviceName)
            End If
            If IniFile.StrViewData.PrintDeviceVersion Then
               ChartFooterLines.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "000024") & ": " & Info.DeviceVersion)
            End If
            If IniFile.StrViewData.PrintDeviceSerial Then
               ChartFooterLines.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "000025") & ": " & Info.DeviceSerialNr)
            End If
            If IniFile.StrViewData.PrintProbeInfo Then
               ChartFooterLines.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "000026") & ": " & Info.ProbeInfo)
            End If
            ' An empty line ends each tab's block. Example: one tab with only the process name
            ' enabled gives two lines.
            ChartFooterLines.Add("")
         End If


      Next
      ' The user line is added once after all tab blocks, not once per tab.
      If IniFile.StrViewData.PrintUserInfo Then
         ChartFooterLines.Add(GetFooterLine(2))
      End If

      Return ChartFooterLines.Count
   End Function

   ''' <summary>
   ''' Builds the chart title by joining tab texts with " / ": page 1 is always used whatever its
   ''' Tag, then each later DATA-TAB page is appended. Example: data tabs "A", "B", "C" give "A / B
   ''' / C". At least two tab pages are required, or the page 1 lookup throws.
   ''' </summary>
   Private Function CreateChartHeaderText() As String
      Dim n As String = TabControl1.TabPages(1).Text
      Dim i As Integer
      For i = 2 To TabControl1.TabCount - 1  'Sample-tab

         If TabControl1.TabPages(i).Tag = "DATA-TAB" Then
            n = n & " / " & TabControl1.TabPages(i).Text
         End If

      Next i
      Return n
   End Function
#End Region


   ''' <summary>
   ''' Picks a print routine by the selected tab's Tag; a tab with any other Tag prints nothing.
   ''' </summary>
   Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
      Try
         ' CurrentPrintTab is shared state that PrintChart reads for the chart header text.
         CurrentPrintTab = TabControl1.SelectedTab
         If CurrentPrintTab.Tag = "DATA-TAB" Then

            PrintTable()
         ElseIf CurrentPrintTab.Tag = "NOTE-TAB" Then
            '20140828
            PrintText(True, CurrentPrintTab.Tag)

         ElseIf CurrentPrintTab.Tag = "STA-TAB" Then
            '20140828
            PrintText(True, CurrentPrintTab.Tag)
         ElseIf CurrentPrintTab.Tag = "SIG-TAB" Then
            ' Note, statistic and signature tabs all share the text printer and are told apart
            ' only by the Tag passed in.
            PrintText(True, CurrentPrintTab.Tag)
         ElseIf CurrentPrintTab.Tag = "CHART-TAB" Then
            PrintChart()
         End If

      Catch ex As Exception
         Var.Event_Logg(ex.Message, ex.StackTrace)
      End Try

   End Sub

   ''' <summary>
   ''' Lets the user pick several tabs in a dialog and prints them in one job through PrintTabs.
   ''' </summary>
   Private Sub mnuPrintRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintRange.Click  '20131127

      Try
         Dim PrintForm As New frmSelectPrintDataDialog(TabControl1.TabPages)
         Dim retVal As DialogResult = PrintForm.ShowDialog

         If retVal = DialogResult.OK Then

            Dim listOfPrintable As New List(Of TabPage)
            ' Only checked boxes count, and tabs are matched by caption, so two tabs with the same
            ' caption are both printed. The list follows the checkbox order, not the tab order.
            For Each c As Control In PrintForm.flpSelectPrints.Controls
               If TypeOf c Is CheckBox AndAlso CType(c, CheckBox).Checked Then
                  For Each t As TabPage In TabControl1.TabPages
                     If t.Text.Equals(c.Text) Then
                        listOfPrintable.Add(t)
                     End If
                  Next
               End If
            Next

            PrintTabs(listOfPrintable)

         End If
      Catch ex As Exception
         Var.Event_Logg(ex)
      End Try

   End Sub

   ''' <summary>
   ''' Builds one report entry per data tab and shows the report form using the chart's current
   ''' visible time range.
   ''' </summary>
   Private Sub mnuCreateReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreateReport.Click

      Try
         Me.Cursor = Cursors.WaitCursor
         Dim listOfTabs As New List(Of TabPage)
         For Each t As TabPage In TabControl1.TabPages

            If t.Tag = "DATA-TAB" Then
               listOfTabs.Add(t)
            End If
         Next

         ' Entries are added in tab order, and CreateMultiReport runs only after all of them are
         ' added.
         Dim reportData As New DataReport

         For Each T As TabPage In listOfTabs
            reportData.Reports.Add(SingleReport.CreateFromViewDataTabPage(T))
         Next
         reportData.CreateMultiReport()
         Dim frmCR As New frmCreateReport()
         frmCR.SetData(reportData)
         ' The chart X axis holds OLE Automation date values, so FromOADate turns the visible min
         ' and max back into dates.
         frmCR.SetChartScale(Date.FromOADate(Chart1.ChartArea.AxisX.Min), Date.FromOADate(Chart1.ChartArea.AxisX.Max))
         frmCR.ShowDialog()

      Catch ex As Exception
         Var.Event_Logg(ex)
      Finally
         ' The wait cursor is reset here, so it goes back to normal even when building the report
         ' throws.
         Me.Cursor = Cursors.Default
      End Try

   End Sub


   Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
      Me.Close()
   End Sub

   ''' <summary>
   ''' Toggles the menu check mark and the toolbar's visibility together so that they stay in step.
   ''' </summary>
   Private Sub mnuShowToolbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowToolbar.Click
      If mnuShowToolbar.Checked Then
         mnuShowToolbar.Checked = False
         ToolBar1.Visible = False
         ToolBar1.Buttons(3).Pushed = True
      Else
         mnuShowToolbar.Checked = True
         ToolBar1.Visible = True
         ToolBar1.Buttons(3).Pushed = True
      End If
   End Sub

#Region "Menu Legend"

   ''' <summary>
   ''' The five legend items act as one radio group: each handler checks itself and clears the other
   ''' four.
   ''' </summary>
   Private Sub mnuLegendTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLegendTop.Click
      Me.Chart1.Legend.Compass = C1.Win.C1Chart.CompassEnum.North  'RoCharLegendCompass.Top
      Me.Chart1.Legend.Visible = True
      mnuLegendTop.Checked = True
      mnuLegendBottom.Checked = False
      mnuLegendLeft.Checked = False
      mnuLegendRight.Checked = False
      mnuLegendHide.Checked = False
   End Sub

   Private Sub mnuLegendBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLegendBottom.Click
      Me.Chart1.Legend.Compass = C1.Win.C1Chart.CompassEnum.South 'RoCharLegendCompass.Bottom
      Me.Chart1.Legend.Visible = True
      mnuLegendTop.Checked = False
      mnuLegendBottom.Checked = True
      mnuLegendLeft.Checked = False
      mnuLegendRight.Checked = False
      mnuLegendHide.Checked = False
   End Sub

   Private Sub mnuLegendLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLegendLeft.Click
      Me.Chart1.Legend.Compass = C1.Win.C1Chart.CompassEnum.West 'RoCharLegendCompass.Left
      Me.Chart1.Legend.Visible = True
      mnuLegendTop.Checked = False
      mnuLegendBottom.Checked = False
      mnuLegendLeft.Checked = True
      mnuLegendRight.Checked = False
      mnuLegendHide.Checked = False
   End Sub

   Private Sub mnuLegendRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLegendRight.Click
      Me.Chart1.Legend.Compass = C1.Win.C1Chart.CompassEnum.East 'RoCharLegendCompass.Right
      Me.Chart1.Legend.Visible = True
      mnuLegendTop.Checked = False
      mnuLegendBottom.Checked = False
      mnuLegendLeft.Checked = False
      mnuLegendRight.Checked = True
      mnuLegendHide.Checked = False
   End Sub

   Private Sub mnuLegendHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLegendHide.Click
      ' Hiding leaves Compass as it was, so choosing a position again shows the legend at the new
      ' place.
      Me.Chart1.Legend.Visible = False 'RoCharLegendCompass.Hide
      mnuLegendTop.Checked = False
      mnuLegendBottom.Checked = False
      mnuLegendLeft.Checked = False
      mnuLegendRight.Checked = False
      mnuLegendHide.Checked = True
   End Sub

#End Region

   ''' <summary>
   ''' The check mark mirrors whether the second Y axis is shown; each click flips both.
   ''' </summary>
   Private Sub mnuYAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuYAxis.Click
      If mnuYAxis.Checked Then
         mnuYAxis.Checked = False
         Chart1.HideY2Axis()
      Else
         mnuYAxis.Checked = True
         Chart1.ShowY2Axis()
      End If
   End Sub

   ''' <summary>
   ''' The check mark mirrors manual scaling on the chart; each click flips both.
   ''' </summary>
   Private Sub mnuScaleManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScaleManual.Click
      If mnuScaleManual.Checked = False Then
         mnuScaleManual.Checked = True
         Chart1.ScaleManual(True)
      Else
         mnuScaleManual.Checked = False
         Chart1.ScaleManual(False)
      End If
   End Sub

#Region "Toolbar"
   ''' <summary>
   ''' Buttons are told apart by their Tag string, not by their object, and each check runs
   ''' independently.
   ''' </summary>
   Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
      If e.Button.Tag = "tbbZoomBack" Then
         Chart1.ZoomBack()
      End If
      If e.Button.Tag = "tbbZoomNext" Then
         Chart1.ZoomNext()
      End If
      If e.Button.Tag = "tbbPointer" Then
         ' Pointer, roller and magnifier act as one exclusive tool group; the pointer cannot be
         ' released by clicking it, because it is pushed back in at once.
         If e.Button.Pushed = True Then
            tbbLupe.Pushed = False
            tbbShowRoller.Pushed = False
            Chart1.Util = RoChart.RoChart.eUtil.Selector
         Else
            tbbPointer.Pushed = True
         End If
      End If
      If e.Button.Tag = "tbbShowRoller" Then
         If e.Button.Pushed = True Then
            tbbPointer.Pushed = False
            tbbLupe.Pushed = False
            Chart1.Util = RoChart.RoChart.eUtil.Roller
         Else
            ' Releasing the roller or the magnifier falls back to the pointer (selector) tool, so
            ' one tool is always active.
            tbbPointer.Pushed = True
            Chart1.Util = RoChart.RoChart.eUtil.Selector
         End If
      End If
      If e.Button.Tag = "tbbLupe" Then
         If e.Button.Pushed = True Then
            tbbPointer.Pushed = False
            tbbShowRoller.Pushed = False
            Chart1.Util = RoChart.RoChart.eUtil.Magnifier
         Else
            tbbPointer.Pushed = True
            Chart1.Util = RoChart.RoChart.eUtil.Selector
         End If
      End If
      If e.Button.Tag = "tbbDefaultView" Then
         Chart1.ZoomInit()
      End If
      If e.Button.Tag = "tbbPrint" Then
         ' The print button reuses the menu handler, so it prints whatever the selected tab holds.
         mnuPrint_Click(sender, e)
      End If

      ' Scrolling works only after at least one zoom step, when the chart has a previous view to
      ' move from; otherwise the scroll buttons do nothing.
      If Chart1.PreviousViewCount > 0 Then
         If e.Button.Tag = "tbbScrollLeft" Then
            Chart1.ScrollArea(RoChart.RoChart.eScrollDirection.LEFT)
         End If
         If e.Button.Tag = "tbbScrollRight" Then
            Chart1.ScrollArea(RoChart.RoChart.eScrollDirection.RIGHT)
         End If
      End If

   End Sub
#End Region

#Region "Tab SignatureText"

   ''' <summary>
   ''' Shows the rest of the given reader's text in a signature tab that is created on the first
   ''' call and reused after that; the reader is not closed here.
   ''' </summary>
   Private Sub ShowSignature(ByRef Reader As System.IO.StreamReader)
      Dim Signature As StringBuilder = New StringBuilder
      Try
         ' The tab and its read-only text box are built just once; later calls only replace the
         ' text.
         If SignatureTab Is Nothing Then
            SignatureText = New TextBox
            SignatureText.Multiline = True
            SignatureText.Dock = DockStyle.Fill
            SignatureText.ReadOnly = True
            SignatureText.BackColor = Color.White
            SignatureText.ScrollBars = ScrollBars.Vertical
            SignatureText.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            SignatureTab = New TabPage(Var.INI.ReadLanguageFile("[form.frmViewData]", "000602"))
            SignatureTab.Tag = "SIG-TAB"
            SignatureTab.Controls.Add(SignatureText)   'Add SignatureText in SignatureTab
            ' Added at the end of the tab strip; AddTabPage later moves it back to the end
            ' whenever a data tab is added.
            TabControl1.Controls.Add(SignatureTab)
         End If
         ' Reads until Peek reports end of stream; each line gets a CRLF, so the text ends with a
         ' line break.
         While Reader.Peek > -1
            Signature.Append(Reader.ReadLine + vbCrLf)
         End While
         SignatureText.Text = Signature.ToString
         ' The signature tab is brought to the front after loading.
         TabControl1.SelectedTab = SignatureTab
      Catch ex As Exception
         Var.Event_Logg(ex.Message, ex.StackTrace)
      End Try
   End Sub

#End Region

   ''' <summary>
   ''' Asks for an .xls target, writes the chart data there and returns True only when the write
   ''' succeeded; on success it updates the window title and CurrentFileName.
   ''' </summary>
   Private Function FileSaveAs() As Boolean
      Try
         Dim fn As String
         SaveFileDialog1.FileName = ""
         SaveFileDialog1.DefaultExt = "xls"
         SaveFileDialog1.AddExtension = True
         SaveFileDialog1.Filter = "*.XLS|*.XLS"

         ' The last save folder is preferred; if it is empty the default log file folder is used.
         If IniFile.StrHW4Set.DataFileSaveAsPath > "" Then
            SaveFileDialog1.InitialDirectory = IniFile.StrHW4Set.DataFileSaveAsPath
         Else
            SaveFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSaveLogFile
         End If
         ' The default name is the file name with a ".log" ending removed, compared
         ' case-insensitively. "C:\Data\run1.LOG" gives "run1".
         fn = IO.Path.GetFileName(CurrentFileName)

         '20140620
         If fn.ToLower.EndsWith(".log") Then
            fn = fn.Remove(fn.Length - 4, 4)
         End If
         SaveFileDialog1.FileName = fn

         If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FileSaveAs = True

            ' The folder of the file is remembered before saving so the next dialog opens there.
            IniFile.StrHW4Set.DataFileSaveAsPath = IO.Path.GetDirectoryName(SaveFileDialog1.FileName)

            ' The remembered folder has already been updated at this point, even when the write
            ' below fails.
            SaveChartToFile(SaveFileDialog1.FileName)
            ' SaveChartToFile logs a failed write itself and then leaves AskToSaveCurrentFile set.
            If AskToSaveCurrentFile Then Return False

            fn = IO.Path.GetFileName(SaveFileDialog1.FileName)
            ' The title and current file name change only after a successful write.
            Me.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000003") + " - " + fn

            CurrentFileName = SaveFileDialog1.FileName
         Else
            FileSaveAs = False
         End If
      Catch ex As Exception
         FileSaveAs = False
         Var.Event_Logg(ex.Message, ex.StackTrace)
      End Try
   End Function

   ''' <summary>
   ''' Supplies items to a virtual list from the matching non-virtual backing list, using the index
   ''' stored in the sender's Tag by AddTabPage.
   ''' </summary>
   Private Sub listView1_RetrieveVirtualItem(ByVal sender As Object, ByVal e As RetrieveVirtualItemEventArgs)
      Try
         If e.ItemIndex < lwDataTables(sender.tag).Items.Count Then
            e.Item = lwDataTables(sender.tag).Items(e.ItemIndex)
         Else
            ' An index past the backing list's end falls back to item 0; if the backing list is
            ' empty this throws and is logged.
            e.Item = lwDataTables(sender.tag).Items(0)
         End If
      Catch ex As Exception
         Var.Event_Logg(ex.Message, ex.StackTrace)
      End Try
   End Sub


   ''' <summary>
   ''' Adds one data tab and its controls, keeping the four parallel arrays the same length so that
   ''' index i refers to the same data set in each.
   ''' </summary>
   Private Sub AddTabPage(ByVal Name As String)
      Try
         Dim i As Integer
         Dim Splitter As Splitter 'Vertical Splitter variable for this instance

         ' On the first call all arrays are created with one slot; later each grows by one.
         If TabPages Is Nothing Then

            'Redim the dynamically created TabPages Array
            ReDim TabPages(0)
            ReDim lwDataTables(0)

            ReDim txtDataHeader(0)     '20131204

            'Redim the dynamically created lwVirtualTables Array
            ReDim lwVirtualTables(0)

         Else
            'Increase the array size by 1 so we can add in new TabPages
            ReDim Preserve TabPages(TabPages.Length)
            ' ReDim Preserve a(a.Length) adds one slot and keeps the contents. Example: length 2
            ' becomes slots 0..2, and the new tab uses index 2.
            ReDim Preserve lwDataTables(lwDataTables.Length)
            ReDim Preserve txtDataHeader(txtDataHeader.Length)    '20131204
            'Redim the lwVirtualTables Array
            ReDim Preserve lwVirtualTables(lwVirtualTables.Length)
         End If

         ' The new slot is always the last one, so tabs get rising indexes in the order they are
         ' added.
         i = TabPages.Length - 1
         TabPages(i) = New TabPage(Name)
         TabPages(i).Tag = "DATA-TAB"

         '***01
         lwVirtualTables(i) = New ListView()
         ' The Tag stores the array index so that the shared RetrieveVirtualItem handler can find
         ' this tab's backing list.
         lwVirtualTables(i).Tag = i
         lwVirtualTables(i).VirtualMode = True
         lwVirtualTables(i).VirtualListSize = 0
         lwVirtualTables(i).Dock = DockStyle.Fill
         lwVirtualTables(i).FullRowSelect = True
         lwVirtualTables(i).GridLines = True
         lwVirtualTables(i).View = View.Details
         lwVirtualTables(i).Columns.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "001200"), 50, HorizontalAlignment.Center)
         lwVirtualTables(i).Columns.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "001201"), 80, HorizontalAlignment.Center)
         lwVirtualTables(i).Columns.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "001202"), 80, HorizontalAlignment.Center)
         ' Add to the event handler for RetreiveVirtualItem to dynamically create the ListViewItems

         AddHandler lwVirtualTables(i).RetrieveVirtualItem, AddressOf listView1_RetrieveVirtualItem

         ' The backing list is never placed on a page; it only holds the items that the virtual
         ' list shows.
         lwDataTables(i) = New ListView()
         lwDataTables(i).Dock = DockStyle.Fill
         lwDataTables(i).FullRowSelect = True
         lwDataTables(i).GridLines = True
         lwDataTables(i).View = View.Details
         lwDataTables(i).Columns.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "001200"), 50, HorizontalAlignment.Center)
         lwDataTables(i).Columns.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "001201"), 80, HorizontalAlignment.Center)
         lwDataTables(i).Columns.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "001202"), 80, HorizontalAlignment.Center)

         ' WinForms docks the most recently added control first, so the header box takes the top
         ' edge, the splitter sits below it and the list fills the rest.
         TabPages(i).Controls.Add(lwVirtualTables(i))

         Splitter = New Splitter

         Splitter.Dock = DockStyle.Top

         TabPages(i).Controls.Add(Splitter)

         '20131204
         txtDataHeader(i) = New TextBox
         txtDataHeader(i).Dock = DockStyle.Top
         txtDataHeader(i).Height = 200
         txtDataHeader(i).Multiline = True
         txtDataHeader(i).ReadOnly = True
         txtDataHeader(i).BackColor = Color.White
         txtDataHeader(i).ScrollBars = ScrollBars.Vertical

         ' The header box is always created, because the footer code reads its lines, but it is
         ' shown only when the setting says so.
         txtDataHeader(i).Visible = IniFile.StrViewData.ShowHeader

         TabPages(i).Controls.Add(txtDataHeader(i))

         TabControl1.TabPages.Add(TabPages(i))
         ' Removing and re-adding the statistic, note and signature tabs keeps them after all data
         ' tabs, in that order.
         If StatisticTab IsNot Nothing Then
            TabControl1.Controls.Remove(StatisticTab)
            TabControl1.Controls.Add(StatisticTab)
         End If
         If NotesTab IsNot Nothing Then
            TabControl1.Controls.Remove(NotesTab)
            TabControl1.Controls.Add(NotesTab)
         End If
         If SignatureTab IsNot Nothing Then
            TabControl1.Controls.Remove(SignatureTab)
            TabControl1.Controls.Add(SignatureTab)

         End If
      Catch ex As Exception
         Var.Event_Logg(ex.Message, ex.StackTrace)
      End Try
   End Sub

End Class

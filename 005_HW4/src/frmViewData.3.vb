Option Strict Off

Partial Public Class frmViewData
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViewData))
        Me.MainMenuVD = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuAddTable = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem
        Me.mnuPrint = New System.Windows.Forms.MenuItem
        Me.mnuPrintRange = New System.Windows.Forms.MenuItem
        Me.mnuCreateReport = New System.Windows.Forms.MenuItem
        Me.mnuSignature = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuDefaultView = New System.Windows.Forms.MenuItem
        Me.mnuPreviousView = New System.Windows.Forms.MenuItem
        Me.mnuNextView = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnuShowRange = New System.Windows.Forms.MenuItem
        Me.mnuShowHour = New System.Windows.Forms.MenuItem
        Me.mnuShowDay = New System.Windows.Forms.MenuItem
        Me.mnuShowWeek = New System.Windows.Forms.MenuItem
        Me.mnuShowMonth = New System.Windows.Forms.MenuItem
        Me.mnuShowYear = New System.Windows.Forms.MenuItem
        Me.mnuNextRange = New System.Windows.Forms.MenuItem
        Me.mnuPreviousRange = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.mnuShowToolbar = New System.Windows.Forms.MenuItem
        Me.mnuNotes = New System.Windows.Forms.MenuItem
        Me.mnuChart = New System.Windows.Forms.MenuItem
        Me.mnuLegend = New System.Windows.Forms.MenuItem
        Me.mnuLegendTop = New System.Windows.Forms.MenuItem
        Me.mnuLegendBottom = New System.Windows.Forms.MenuItem
        Me.mnuLegendLeft = New System.Windows.Forms.MenuItem
        Me.mnuLegendRight = New System.Windows.Forms.MenuItem
        Me.mnuLegendHide = New System.Windows.Forms.MenuItem
        Me.mnuYAxis = New System.Windows.Forms.MenuItem
        Me.mnuScaleManual = New System.Windows.Forms.MenuItem
        Me.mnuExtras = New System.Windows.Forms.MenuItem
        Me.mnuData = New System.Windows.Forms.MenuItem
        Me.mnuReduce = New System.Windows.Forms.MenuItem
        Me.mnuCombine = New System.Windows.Forms.MenuItem
        Me.mnuSynch = New System.Windows.Forms.MenuItem
        Me.mnuSynchFirst = New System.Windows.Forms.MenuItem
        Me.mnuSynchHour = New System.Windows.Forms.MenuItem
        Me.mnuSynchDay = New System.Windows.Forms.MenuItem
        Me.mnuSynchWeek = New System.Windows.Forms.MenuItem
        Me.mnuSynchMonth = New System.Windows.Forms.MenuItem
        Me.mnuSynchYear = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuSynchReset = New System.Windows.Forms.MenuItem
        Me.mnuStatistik = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuExport = New System.Windows.Forms.MenuItem
        Me.mnuExportChart = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuAddCalc = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuOptions = New System.Windows.Forms.MenuItem
        Me.mnuScaleX = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpIndex = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuInfo = New System.Windows.Forms.MenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.tbbPrint = New System.Windows.Forms.ToolBarButton
        Me.tbbSeparator3 = New System.Windows.Forms.ToolBarButton
        Me.tbbZoomBack = New System.Windows.Forms.ToolBarButton
        Me.tbbZoomNext = New System.Windows.Forms.ToolBarButton
        Me.tbbSeparator1 = New System.Windows.Forms.ToolBarButton
        Me.tbbShowHeader = New System.Windows.Forms.ToolBarButton
        Me.tbbDefaultView = New System.Windows.Forms.ToolBarButton
        Me.tbbSeparator2 = New System.Windows.Forms.ToolBarButton
        Me.tbbPointer = New System.Windows.Forms.ToolBarButton
        Me.tbbLupe = New System.Windows.Forms.ToolBarButton
        Me.tbbShowRoller = New System.Windows.Forms.ToolBarButton
        Me.tbbSeparator4 = New System.Windows.Forms.ToolBarButton
        Me.tbbScrollLeft = New System.Windows.Forms.ToolBarButton
        Me.tbbScrollRight = New System.Windows.Forms.ToolBarButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpChart = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.TabControl1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenuVD
        '
        Me.MainMenuVD.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuView, Me.mnuChart, Me.mnuExtras, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MdiList = True
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddTable, Me.mnuSave, Me.mnuSaveAs, Me.mnuPrint, Me.mnuPrintRange, Me.mnuCreateReport, Me.mnuSignature, Me.MenuItem11, Me.mnuClose})
        Me.mnuFile.Text = "&xDatei"
        '
        'mnuAddTable
        '
        Me.mnuAddTable.Index = 0
        Me.mnuAddTable.Text = "$Tabelle hinzufügen"
        '
        'mnuSave
        '
        Me.mnuSave.Index = 1
        Me.mnuSave.Text = "xSpeichern"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Index = 2
        Me.mnuSaveAs.Text = "xSpeichern unter"
        '
        'mnuPrint
        '
        Me.mnuPrint.Index = 3
        Me.mnuPrint.Text = "$Drucken"
        '
        'mnuPrintRange
        '
        Me.mnuPrintRange.Index = 4
        Me.mnuPrintRange.Text = "$Auswahl Drucken"
        '
        'mnuCreateReport
        '
        Me.mnuCreateReport.Index = 5
        Me.mnuCreateReport.Tag = "3600"
        Me.mnuCreateReport.Text = "$Report erstellen"
        '
        'mnuSignature
        '
        Me.mnuSignature.Index = 6
        Me.mnuSignature.Text = "$Signieren"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 7
        Me.MenuItem11.Text = "-"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 8
        Me.mnuClose.Text = "xBeenden"
        '
        'mnuView
        '
        Me.mnuView.Index = 1
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDefaultView, Me.mnuPreviousView, Me.mnuNextView, Me.MenuItem10, Me.mnuShowRange, Me.mnuNextRange, Me.mnuPreviousRange, Me.MenuItem14, Me.mnuShowToolbar, Me.mnuNotes})
        Me.mnuView.Text = "xAnsicht"
        '
        'mnuDefaultView
        '
        Me.mnuDefaultView.Index = 0
        Me.mnuDefaultView.Text = "$Original Ansicht"
        '
        'mnuPreviousView
        '
        Me.mnuPreviousView.Index = 1
        Me.mnuPreviousView.Text = "$Vorherige Ansicht"
        '
        'mnuNextView
        '
        Me.mnuNextView.Index = 2
        Me.mnuNextView.Text = "$Nächste Ansicht"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 3
        Me.MenuItem10.Text = "-"
        '
        'mnuShowRange
        '
        Me.mnuShowRange.Index = 4
        Me.mnuShowRange.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowHour, Me.mnuShowDay, Me.mnuShowWeek, Me.mnuShowMonth, Me.mnuShowYear})
        Me.mnuShowRange.Text = "$Bereich anzeigen"
        '
        'mnuShowHour
        '
        Me.mnuShowHour.Index = 0
        Me.mnuShowHour.Text = "$Stunde"
        '
        'mnuShowDay
        '
        Me.mnuShowDay.Index = 1
        Me.mnuShowDay.Text = "$Tag"
        '
        'mnuShowWeek
        '
        Me.mnuShowWeek.Index = 2
        Me.mnuShowWeek.Text = "$Woche"
        '
        'mnuShowMonth
        '
        Me.mnuShowMonth.Index = 3
        Me.mnuShowMonth.Text = "$Monat"
        '
        'mnuShowYear
        '
        Me.mnuShowYear.Index = 4
        Me.mnuShowYear.Text = "$Jahr"
        '
        'mnuNextRange
        '
        Me.mnuNextRange.Index = 5
        Me.mnuNextRange.Text = "$Nächster Bereich"
        '
        'mnuPreviousRange
        '
        Me.mnuPreviousRange.Index = 6
        Me.mnuPreviousRange.Text = "$Vorheriger Bereich"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 7
        Me.MenuItem14.Text = "-"
        '
        'mnuShowToolbar
        '
        Me.mnuShowToolbar.Index = 8
        Me.mnuShowToolbar.Text = "xToolbar"
        '
        'mnuNotes
        '
        Me.mnuNotes.Index = 9
        Me.mnuNotes.Text = "$Notizen"
        '
        'mnuChart
        '
        Me.mnuChart.Index = 2
        Me.mnuChart.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLegend, Me.mnuYAxis, Me.mnuScaleManual})
        Me.mnuChart.Text = "xChart"
        Me.mnuChart.Visible = False
        '
        'mnuLegend
        '
        Me.mnuLegend.Index = 0
        Me.mnuLegend.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLegendTop, Me.mnuLegendBottom, Me.mnuLegendLeft, Me.mnuLegendRight, Me.mnuLegendHide})
        Me.mnuLegend.Text = "xLegende"
        '
        'mnuLegendTop
        '
        Me.mnuLegendTop.Index = 0
        Me.mnuLegendTop.Text = "xOben"
        '
        'mnuLegendBottom
        '
        Me.mnuLegendBottom.Index = 1
        Me.mnuLegendBottom.Text = "xUnten"
        '
        'mnuLegendLeft
        '
        Me.mnuLegendLeft.Index = 2
        Me.mnuLegendLeft.Text = "xLinks"
        '
        'mnuLegendRight
        '
        Me.mnuLegendRight.Index = 3
        Me.mnuLegendRight.Text = "xRechts"
        '
        'mnuLegendHide
        '
        Me.mnuLegendHide.Index = 4
        Me.mnuLegendHide.Text = "xAusblenden"
        '
        'mnuYAxis
        '
        Me.mnuYAxis.Index = 1
        Me.mnuYAxis.Text = "xZweite Y-Achse"
        '
        'mnuScaleManual
        '
        Me.mnuScaleManual.Index = 2
        Me.mnuScaleManual.Text = "xManuell skalieren"
        '
        'mnuExtras
        '
        Me.mnuExtras.Index = 3
        Me.mnuExtras.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuData, Me.mnuSynch, Me.mnuStatistik, Me.mnuExport, Me.mnuAddCalc, Me.MenuItem7, Me.mnuOptions, Me.mnuScaleX})
        Me.mnuExtras.Text = "$Extras"
        '
        'mnuData
        '
        Me.mnuData.Index = 0
        Me.mnuData.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuReduce, Me.mnuCombine})
        Me.mnuData.Text = "$Daten zusammenfassen"
        '
        'mnuReduce
        '
        Me.mnuReduce.Index = 0
        Me.mnuReduce.Text = "$Sichtbarer Chartbereich"
        '
        'mnuCombine
        '
        Me.mnuCombine.Index = 1
        Me.mnuCombine.Text = "$Alle Tabellen"
        '
        'mnuSynch
        '
        Me.mnuSynch.Index = 1
        Me.mnuSynch.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSynchFirst, Me.mnuSynchHour, Me.mnuSynchDay, Me.mnuSynchWeek, Me.mnuSynchMonth, Me.mnuSynchYear, Me.MenuItem3, Me.mnuSynchReset})
        Me.mnuSynch.Text = "$Graphen Synchronisieren"
        '
        'mnuSynchFirst
        '
        Me.mnuSynchFirst.Index = 0
        Me.mnuSynchFirst.Text = "$erster Graph"
        '
        'mnuSynchHour
        '
        Me.mnuSynchHour.Index = 1
        Me.mnuSynchHour.Text = "$Stunde"
        '
        'mnuSynchDay
        '
        Me.mnuSynchDay.Index = 2
        Me.mnuSynchDay.Text = "$Tag"
        '
        'mnuSynchWeek
        '
        Me.mnuSynchWeek.Index = 3
        Me.mnuSynchWeek.Text = "$Woche"
        '
        'mnuSynchMonth
        '
        Me.mnuSynchMonth.Index = 4
        Me.mnuSynchMonth.Text = "$Monat"
        '
        'mnuSynchYear
        '
        Me.mnuSynchYear.Index = 5
        Me.mnuSynchYear.Text = "$Jahr"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 6
        Me.MenuItem3.Text = "-"
        '
        'mnuSynchReset
        '
        Me.mnuSynchReset.Enabled = False
        Me.mnuSynchReset.Index = 7
        Me.mnuSynchReset.Text = "$Wiederherstellen"
        '
        'mnuStatistik
        '
        Me.mnuStatistik.Index = 2
        Me.mnuStatistik.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem5})
        Me.mnuStatistik.Text = "$Statistik berechnen"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 0
        Me.MenuItem4.Text = "$Sichtbarer Bereich"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "$Tabelle1"
        '
        'mnuExport
        '
        Me.mnuExport.Index = 3
        Me.mnuExport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExportChart, Me.MenuItem9})
        Me.mnuExport.Text = "$Daten exportieren"
        '
        'mnuExportChart
        '
        Me.mnuExportChart.Index = 0
        Me.mnuExportChart.Text = "$Sichtbarer Chartbereich"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.Text = "$Tabelle 1"
        '
        'mnuAddCalc
        '
        Me.mnuAddCalc.Index = 4
        Me.mnuAddCalc.Text = "$Berechnung hinzufügen"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 5
        Me.MenuItem7.Text = "-"
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 6
        Me.mnuOptions.Text = "$Optionen"
        '
        'mnuScaleX
        '
        Me.mnuScaleX.Index = 7
        Me.mnuScaleX.Text = "$X- Achse Skalieren"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 4
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpIndex, Me.MenuItem1, Me.mnuInfo})
        Me.mnuHelp.Text = "xHilfe"
        '
        'mnuHelpIndex
        '
        Me.mnuHelpIndex.Index = 0
        Me.mnuHelpIndex.Text = "xHilfethemen"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'mnuInfo
        '
        Me.mnuInfo.Index = 2
        Me.mnuInfo.Text = "xInfo..."
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "doc1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ArrowBack.ico")
        Me.ImageList1.Images.SetKeyName(1, "ArrowNext.ico")
        Me.ImageList1.Images.SetKeyName(2, "Default.ico")
        Me.ImageList1.Images.SetKeyName(3, "Lupe.ico")
        Me.ImageList1.Images.SetKeyName(4, "Roller.ico")
        Me.ImageList1.Images.SetKeyName(5, "Selector.ico")
        Me.ImageList1.Images.SetKeyName(6, "Header.ico")
        Me.ImageList1.Images.SetKeyName(7, "Printer.ico")
        Me.ImageList1.Images.SetKeyName(8, "Scrollleft.ico")
        Me.ImageList1.Images.SetKeyName(9, "ScrollRight.ico")
        '
        'ToolBar1
        '
        Me.ToolBar1.AutoSize = False
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbPrint, Me.tbbSeparator3, Me.tbbZoomBack, Me.tbbZoomNext, Me.tbbSeparator1, Me.tbbShowHeader, Me.tbbDefaultView, Me.tbbSeparator2, Me.tbbPointer, Me.tbbLupe, Me.tbbShowRoller, Me.tbbSeparator4, Me.tbbScrollLeft, Me.tbbScrollRight})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(26, 26)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(768, 30)
        Me.ToolBar1.TabIndex = 14
        Me.ToolBar1.Wrappable = False
        '
        'tbbPrint
        '
        Me.tbbPrint.ImageIndex = 7
        Me.tbbPrint.Name = "tbbPrint"
        Me.tbbPrint.Tag = "tbbPrint"
        Me.tbbPrint.ToolTipText = "xPrint"
        '
        'tbbSeparator3
        '
        Me.tbbSeparator3.Name = "tbbSeparator3"
        Me.tbbSeparator3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbZoomBack
        '
        Me.tbbZoomBack.ImageIndex = 0
        Me.tbbZoomBack.Name = "tbbZoomBack"
        Me.tbbZoomBack.Tag = "tbbZoomBack"
        Me.tbbZoomBack.ToolTipText = "xZoom Back"
        '
        'tbbZoomNext
        '
        Me.tbbZoomNext.ImageIndex = 1
        Me.tbbZoomNext.Name = "tbbZoomNext"
        Me.tbbZoomNext.Tag = "tbbZoomNext"
        Me.tbbZoomNext.ToolTipText = "xZoom Next"
        '
        'tbbSeparator1
        '
        Me.tbbSeparator1.Name = "tbbSeparator1"
        Me.tbbSeparator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbShowHeader
        '
        Me.tbbShowHeader.ImageIndex = 6
        Me.tbbShowHeader.Name = "tbbShowHeader"
        Me.tbbShowHeader.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbShowHeader.Tag = "tbbShowHeader"
        Me.tbbShowHeader.ToolTipText = "xHeader anzeigen/ausblenden"
        Me.tbbShowHeader.Visible = False
        '
        'tbbDefaultView
        '
        Me.tbbDefaultView.ImageIndex = 2
        Me.tbbDefaultView.Name = "tbbDefaultView"
        Me.tbbDefaultView.Tag = "tbbDefaultView"
        Me.tbbDefaultView.ToolTipText = "xOriginalansicht anzeigen"
        '
        'tbbSeparator2
        '
        Me.tbbSeparator2.Name = "tbbSeparator2"
        Me.tbbSeparator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbPointer
        '
        Me.tbbPointer.ImageIndex = 5
        Me.tbbPointer.Name = "tbbPointer"
        Me.tbbPointer.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbPointer.Tag = "tbbPointer"
        '
        'tbbLupe
        '
        Me.tbbLupe.ImageIndex = 3
        Me.tbbLupe.Name = "tbbLupe"
        Me.tbbLupe.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbLupe.Tag = "tbbLupe"
        '
        'tbbShowRoller
        '
        Me.tbbShowRoller.ImageIndex = 4
        Me.tbbShowRoller.Name = "tbbShowRoller"
        Me.tbbShowRoller.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbShowRoller.Tag = "tbbShowRoller"
        Me.tbbShowRoller.ToolTipText = "unused"
        '
        'tbbSeparator4
        '
        Me.tbbSeparator4.Name = "tbbSeparator4"
        Me.tbbSeparator4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbScrollLeft
        '
        Me.tbbScrollLeft.ImageIndex = 8
        Me.tbbScrollLeft.Name = "tbbScrollLeft"
        Me.tbbScrollLeft.Tag = "tbbScrollLeft"
        Me.tbbScrollLeft.ToolTipText = "$Vorheriger Bereich"
        '
        'tbbScrollRight
        '
        Me.tbbScrollRight.ImageIndex = 9
        Me.tbbScrollRight.Name = "tbbScrollRight"
        Me.tbbScrollRight.Tag = "tbbScrollRight"
        Me.tbbScrollRight.ToolTipText = "$Nächster Bereich"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpChart)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(764, 495)
        Me.TabControl1.TabIndex = 47
        '
        'tpChart
        '
        Me.tpChart.Location = New System.Drawing.Point(4, 22)
        Me.tpChart.Name = "tpChart"
        Me.tpChart.Size = New System.Drawing.Size(756, 469)
        Me.tpChart.TabIndex = 0
        Me.tpChart.Tag = "CHART-TAB"
        Me.tpChart.Text = "xChart"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(768, 499)
        Me.Panel1.TabIndex = 48
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Multiselect = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = -1
        Me.MenuItem2.Text = "$X- Achse Skalieren"
        '
        'frmViewData
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(768, 529)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Menu = Me.MainMenuVD
        Me.Name = "frmViewData"
        Me.Text = "frmViewData"
        Me.TabControl1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region "Events"
	''' <summary>
	''' Any change to a chart label marks the current file as having unsaved changes.
	''' </summary>
	Private Sub Chart1_LabelChanged() Handles Chart1.LabelChanged
		AskToSaveCurrentFile = True
	End Sub

	''' <summary>
	''' Chart errors are only written to the shared event log; nothing is shown to the user here.
	''' </summary>
	Private Sub Chart1_RoChartException(ByVal Message As String, ByVal Stacktrace As String) Handles Chart1.RoChartException
		Var.Event_Logg(Message, Stacktrace)
	End Sub


	Private Sub mnuAddTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddTable.Click
		Dim filename As String

		Try
			' Filter entries come in text/pattern pairs, so this offers two choices: XLS files and
			' LOG files.
			Me.OpenFileDialog1.Filter = "*.XLS|*.XLS|*.LOG|*.LOG"
			' On Cancel nothing changes, so synchronisation, toolbar state and the unsaved flag
			' stay as they were.
			If Me.OpenFileDialog1.ShowDialog = DialogResult.OK Then
				mnuSynch.Enabled = True
				' Adding tables resets any graph synchronisation and forces pointer mode; the
				' toolbar toggles are set to match.
				DoSynchReset()
				tbbPointer.Pushed = True
				tbbLupe.Pushed = False
				tbbShowRoller.Pushed = False
				Chart1.Util = RoChart.RoChart.eUtil.Selector
				AskToSaveCurrentFile = True
				' One exception ends the loop, so the remaining selected files are not loaded; the
				' error is only logged.
				For Each filename In OpenFileDialog1.FileNames
					' Extensions are compared upper-cased, so ".xls" also matches; files of any
					' other type are skipped silently.
					If filename.ToUpper.EndsWith(".XLS") Then
						' Series labels are prefixed only while TabPages holds exactly one page,
						' so the original table's series get tagged before new ones are added.
						If TabPages.Length = 1 Then
							UpdateLegend()
						End If
						ShowTextFile(filename)
					ElseIf filename.ToUpper.EndsWith(".LOG") Then
						' LOG files get the same one-page legend check as XLS files before
						' loading.
						If TabPages.Length = 1 Then
							UpdateLegend()
						End If
						ShowBinaryFile(filename)
					End If
				Next
			End If

		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	''' <summary>
	''' Each series label in both chart groups gets the first tab's text as a prefix. Nothing checks
	''' for an existing prefix, so each call adds one more; callers limit this with the TabPages
	''' check.
	''' </summary>
	Private Sub UpdateLegend()
		Dim i As Integer

		Try
			For i = 0 To Chart1.ChartGroups.Group0.ChartData.SeriesList.Count - 1
				' Example: with the first tab named "Table1", a label "Temp" becomes "Table1 /
				' Temp". Both chart groups are prefixed.
				Chart1.ChartGroups.Group0.ChartData.SeriesList(i).Label = TabPages(0).Text & " / " & Chart1.ChartGroups.Group0.ChartData.SeriesList(i).Label
			Next
			For i = 0 To Chart1.ChartGroups.Group1.ChartData.SeriesList.Count - 1
				Chart1.ChartGroups.Group1.ChartData.SeriesList(i).Label = TabPages(0).Text & " / " & Chart1.ChartGroups.Group1.ChartData.SeriesList(i).Label
			Next

		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try

	End Sub

	''' <summary>
	''' The file is saved under CurrentFileName without asking for a new name.
	''' </summary>
	Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
		SaveChartToFile(CurrentFileName)
	End Sub

	Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
		FileSaveAs()
	End Sub

#End Region


End Class

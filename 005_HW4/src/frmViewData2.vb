<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmViewData2
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    Private Const CLOSE_PAD As Integer = 4

    ''' <summary>
    ''' The four tag strings differ from each other, so a plain string compare on a Tag tells the
    ''' four kinds apart. The designer assigns none of them: TabPage1 gets only the Text Chart and
    ''' no Tag.
    ''' </summary>
    Private Const STR_TAG_CHART As String = "CHART"
    Private Const STR_TAG_STATISTICS As String = "STATS"
    Private Const STR_TAG_SIGNATURE As String = "SIGNATURE"
    Private Const STR_TAG_NOTICES As String = "NOTICES"

    ''' <summary>
    ''' Keyed by TabPage, so each page maps to at most one LogFile. It is declared without New and
    ''' stays Nothing until assigned, so it must be created before any lookup.
    ''' </summary>
    Private TabPagesLogFileDict As Dictionary(Of TabPage, LogFile)

    ''' <summary>
    ''' Declared without WithEvents, so Handles clauses cannot bind to these boxes; their events
    ''' need AddHandler.
    ''' </summary>
    Private StatisticsTextBox As TextBox
    ''' <summary>
    ''' Like StatisticsTextBox, this box and NoticesTextBox are never created in
    ''' InitializeComponent. Each stays Nothing until assigned and must be created before use.
    ''' </summary>
    Private SignatureTextBox As TextBox
    Private NoticesTextBox As TextBox

#End Region

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Only the explicit Dispose path (disposing True) touches the component list.
            ' InitializeComponent never assigns components, so the Nothing check is what keeps
            ' this from throwing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is still disposed when components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViewData2))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DateiHinzufügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeichernUnternToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.AuswahlDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportErstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SignierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AnsichtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManuellSkalierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.NotizenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmnuCalcStats = New System.Windows.Forms.ToolStripMenuItem
        Me.SichtbarerChartbereichToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmnuExportData = New System.Windows.Forms.ToolStripMenuItem
        Me.SichtbarerChartbereichToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.BerechnungHinzufügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HilfeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ÜberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsMain = New System.Windows.Forms.ToolStrip
        Me.tsbtPrint = New System.Windows.Forms.ToolStripButton
        Me.tsbtReport = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbtResetScale = New System.Windows.Forms.ToolStripButton
        Me.tsbtLabels = New System.Windows.Forms.ToolStripButton
        Me.tsbtAlarmZones = New System.Windows.Forms.ToolStripButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tabCtrl = New HW4.ClosableTabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.mChart = New HW4.MultiChartControlLogFile
        Me.MenuStrip1.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabCtrl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.AnsichtToolStripMenuItem, Me.ExtrasToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(903, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiHinzufügenToolStripMenuItem, Me.SpeichernToolStripMenuItem, Me.SpeichernUnternToolStripMenuItem, Me.ToolStripMenuItem3, Me.AuswahlDruckenToolStripMenuItem, Me.ReportErstellenToolStripMenuItem, Me.SignierenToolStripMenuItem, Me.ToolStripSeparator1, Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.DateiToolStripMenuItem.Tag = "100"
        Me.DateiToolStripMenuItem.Text = "$Datei"
        '
        'DateiHinzufügenToolStripMenuItem
        '
        Me.DateiHinzufügenToolStripMenuItem.Name = "DateiHinzufügenToolStripMenuItem"
        Me.DateiHinzufügenToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.DateiHinzufügenToolStripMenuItem.Tag = "105"
        Me.DateiHinzufügenToolStripMenuItem.Text = "$Datei Hinzufügen"
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SpeichernToolStripMenuItem.Tag = "110"
        Me.SpeichernToolStripMenuItem.Text = "$Speichern"
        '
        'SpeichernUnternToolStripMenuItem
        '
        Me.SpeichernUnternToolStripMenuItem.Name = "SpeichernUnternToolStripMenuItem"
        Me.SpeichernUnternToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SpeichernUnternToolStripMenuItem.Tag = "111"
        Me.SpeichernUnternToolStripMenuItem.Text = "$Speichern untern"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(169, 6)
        '
        'AuswahlDruckenToolStripMenuItem
        '
        Me.AuswahlDruckenToolStripMenuItem.Name = "AuswahlDruckenToolStripMenuItem"
        Me.AuswahlDruckenToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.AuswahlDruckenToolStripMenuItem.Tag = "3502"
        Me.AuswahlDruckenToolStripMenuItem.Text = "$Auswahl drucken"
        Me.AuswahlDruckenToolStripMenuItem.Visible = False
        '
        'ReportErstellenToolStripMenuItem
        '
        Me.ReportErstellenToolStripMenuItem.Name = "ReportErstellenToolStripMenuItem"
        Me.ReportErstellenToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ReportErstellenToolStripMenuItem.Tag = "3600"
        Me.ReportErstellenToolStripMenuItem.Text = "$Report erstellen"
        '
        'SignierenToolStripMenuItem
        '
        Me.SignierenToolStripMenuItem.Name = "SignierenToolStripMenuItem"
        Me.SignierenToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SignierenToolStripMenuItem.Tag = "112"
        Me.SignierenToolStripMenuItem.Text = "$Signieren"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(169, 6)
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.BeendenToolStripMenuItem.Tag = "120"
        Me.BeendenToolStripMenuItem.Text = "$Beenden"
        '
        'AnsichtToolStripMenuItem
        '
        Me.AnsichtToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManuellSkalierenToolStripMenuItem, Me.ToolStripMenuItem2, Me.NotizenToolStripMenuItem})
        Me.AnsichtToolStripMenuItem.Name = "AnsichtToolStripMenuItem"
        Me.AnsichtToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.AnsichtToolStripMenuItem.Tag = "200"
        Me.AnsichtToolStripMenuItem.Text = "$Ansicht"
        '
        'ManuellSkalierenToolStripMenuItem
        '
        Me.ManuellSkalierenToolStripMenuItem.Name = "ManuellSkalierenToolStripMenuItem"
        Me.ManuellSkalierenToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ManuellSkalierenToolStripMenuItem.Tag = "3100"
        Me.ManuellSkalierenToolStripMenuItem.Text = "$Manuell skalieren"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(169, 6)
        '
        'NotizenToolStripMenuItem
        '
        Me.NotizenToolStripMenuItem.Name = "NotizenToolStripMenuItem"
        Me.NotizenToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.NotizenToolStripMenuItem.Tag = "215"
        Me.NotizenToolStripMenuItem.Text = "$Notizen"
        '
        'ExtrasToolStripMenuItem
        '
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmnuCalcStats, Me.tsmnuExportData, Me.BerechnungHinzufügenToolStripMenuItem})
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        Me.ExtrasToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.ExtrasToolStripMenuItem.Tag = "320"
        Me.ExtrasToolStripMenuItem.Text = "$Extras"
        '
        'tsmnuCalcStats
        '
        Me.tsmnuCalcStats.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SichtbarerChartbereichToolStripMenuItem})
        Me.tsmnuCalcStats.Name = "tsmnuCalcStats"
        Me.tsmnuCalcStats.Size = New System.Drawing.Size(207, 22)
        Me.tsmnuCalcStats.Tag = "203"
        Me.tsmnuCalcStats.Text = "$Statistik berechnen"
        Me.tsmnuCalcStats.Visible = False
        '
        'SichtbarerChartbereichToolStripMenuItem
        '
        Me.SichtbarerChartbereichToolStripMenuItem.Name = "SichtbarerChartbereichToolStripMenuItem"
        Me.SichtbarerChartbereichToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.SichtbarerChartbereichToolStripMenuItem.Text = "$Sichtbarer Chartbereich"
        '
        'tsmnuExportData
        '
        Me.tsmnuExportData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SichtbarerChartbereichToolStripMenuItem1})
        Me.tsmnuExportData.Name = "tsmnuExportData"
        Me.tsmnuExportData.Size = New System.Drawing.Size(207, 22)
        Me.tsmnuExportData.Tag = "3400"
        Me.tsmnuExportData.Text = "$Daten exportieren"
        '
        'SichtbarerChartbereichToolStripMenuItem1
        '
        Me.SichtbarerChartbereichToolStripMenuItem1.Name = "SichtbarerChartbereichToolStripMenuItem1"
        Me.SichtbarerChartbereichToolStripMenuItem1.Size = New System.Drawing.Size(204, 22)
        Me.SichtbarerChartbereichToolStripMenuItem1.Text = "$Sichtbarer Chartbereich"
        '
        'BerechnungHinzufügenToolStripMenuItem
        '
        Me.BerechnungHinzufügenToolStripMenuItem.Name = "BerechnungHinzufügenToolStripMenuItem"
        Me.BerechnungHinzufügenToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.BerechnungHinzufügenToolStripMenuItem.Tag = "342"
        Me.BerechnungHinzufügenToolStripMenuItem.Text = "$Berechnung hinzufügen"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HilfeToolStripMenuItem1, Me.ToolStripMenuItem1, Me.ÜberToolStripMenuItem})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.HilfeToolStripMenuItem.Tag = "400"
        Me.HilfeToolStripMenuItem.Text = "$Hilfe"
        '
        'HilfeToolStripMenuItem1
        '
        Me.HilfeToolStripMenuItem1.Name = "HilfeToolStripMenuItem1"
        Me.HilfeToolStripMenuItem1.Size = New System.Drawing.Size(105, 22)
        Me.HilfeToolStripMenuItem1.Tag = "410"
        Me.HilfeToolStripMenuItem1.Text = "$Hilfe"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(102, 6)
        '
        'ÜberToolStripMenuItem
        '
        Me.ÜberToolStripMenuItem.Name = "ÜberToolStripMenuItem"
        Me.ÜberToolStripMenuItem.Size = New System.Drawing.Size(105, 22)
        Me.ÜberToolStripMenuItem.Tag = "420"
        Me.ÜberToolStripMenuItem.Text = "$Über"
        '
        'tsMain
        '
        Me.tsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtPrint, Me.tsbtReport, Me.ToolStripSeparator2, Me.tsbtResetScale, Me.tsbtLabels, Me.tsbtAlarmZones})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(903, 29)
        Me.tsMain.TabIndex = 1
        '
        'tsbtPrint
        '
        Me.tsbtPrint.AutoToolTip = False
        Me.tsbtPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPrint.Image = My.Resources.Resources.Printer
        Me.tsbtPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPrint.Name = "tsbtPrint"
        Me.tsbtPrint.Size = New System.Drawing.Size(26, 26)
        Me.tsbtPrint.Text = "ToolStripButton1"
        '
        'tsbtReport
        '
        Me.tsbtReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtReport.Image = CType(resources.GetObject("tsbtReport.Image"), System.Drawing.Image)
        Me.tsbtReport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtReport.Name = "tsbtReport"
        Me.tsbtReport.Size = New System.Drawing.Size(26, 26)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 29)
        '
        'tsbtResetScale
        '
        Me.tsbtResetScale.AutoToolTip = False
        Me.tsbtResetScale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtResetScale.Image = My.Resources.Resources.Reset
        Me.tsbtResetScale.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtResetScale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtResetScale.Name = "tsbtResetScale"
        Me.tsbtResetScale.Size = New System.Drawing.Size(23, 26)
        Me.tsbtResetScale.Text = "ToolStripButton4"
        '
        'tsbtLabels
        '
        Me.tsbtLabels.AutoToolTip = False
        Me.tsbtLabels.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtLabels.Image = My.Resources.Resources.Roller
        Me.tsbtLabels.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtLabels.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtLabels.Name = "tsbtLabels"
        Me.tsbtLabels.Size = New System.Drawing.Size(26, 26)
        Me.tsbtLabels.Text = "ToolStripButton7"
        '
        'tsbtAlarmZones
        '
        Me.tsbtAlarmZones.AutoToolTip = False
        Me.tsbtAlarmZones.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtAlarmZones.Image = My.Resources.Resources.AlarmZone
        Me.tsbtAlarmZones.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtAlarmZones.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtAlarmZones.Name = "tsbtAlarmZones"
        Me.tsbtAlarmZones.Size = New System.Drawing.Size(23, 26)
        Me.tsbtAlarmZones.Text = "ToolStripButton1"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.tabCtrl)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 53)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(903, 664)
        Me.Panel1.TabIndex = 3
        '
        'tabCtrl
        '
        Me.tabCtrl.Controls.Add(Me.TabPage1)
        Me.tabCtrl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabCtrl.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabCtrl.Location = New System.Drawing.Point(0, 0)
        Me.tabCtrl.Name = "tabCtrl"
        Me.tabCtrl.SelectedIndex = 0
        Me.tabCtrl.Size = New System.Drawing.Size(899, 660)
        Me.tabCtrl.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.mChart)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(891, 634)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Chart"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'mChart
        '
        Me.mChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mChart.Location = New System.Drawing.Point(3, 3)
        Me.mChart.Margin = New System.Windows.Forms.Padding(0)
        Me.mChart.Name = "mChart"
        Me.mChart.Size = New System.Drawing.Size(885, 628)
        Me.mChart.TabIndex = 0
        '
        'frmViewData2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(903, 717)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmViewData2"
        Me.Tag = "3"
        Me.Text = "$HW4 Diagramm"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.tabCtrl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events. Removing it from a field
    ''' breaks every handler that names it at compile time.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' The print, reset-scale, labels and alarm-zone buttons show only their My.Resources image and
    ''' have AutoToolTip off. Their placeholder Text, such as ToolStripButton1, therefore appears
    ''' neither on the button nor as a tooltip.
    ''' </summary>
    Friend WithEvents tsbtPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtResetScale As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtLabels As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' With DrawMode OwnerDrawFixed, all tab headers share one size, and their contents are drawn
    ''' through the DrawItem event instead of by the system.
    ''' </summary>
    Friend WithEvents tabCtrl As HW4.ClosableTabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' It is docked Fill inside TabPage1's padding of 3, so it spans 891 − 3 − 3 = 885 by 634 − 6 =
    ''' 628, the size the designer stores.
    ''' </summary>
    Friend WithEvents mChart As HW4.MultiChartControlLogFile
    Friend WithEvents DateiHinzufügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernUnternToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' It is created with Visible False, so it stays hidden in the Datei menu until code shows it.
    ''' </summary>
    Friend WithEvents AuswahlDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportErstellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SignierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Controls are added as Panel1, tsMain, MenuStrip1, and docking is laid out in reverse of that
    ''' order. The menu takes the top 24 pixels and the toolbar the next 29, so Panel1 with Dock
    ''' Fill gets 717 − 24 − 29 = 664.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents AnsichtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Like AuswahlDrucken, it is hidden at start, and its Sichtbarer Chartbereich sub-item can
    ''' only be reached once this parent is made visible.
    ''' </summary>
    Friend WithEvents tsmnuCalcStats As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Each top-level and command menu item gets a distinct numeric string Tag, from 100 to 3600.
    ''' The two Sichtbarer Chartbereich sub-items get none, so they cannot be told apart by Tag.
    ''' </summary>
    Friend WithEvents SichtbarerChartbereichToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtAlarmZones As System.Windows.Forms.ToolStripButton
    Friend WithEvents HilfeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ÜberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManuellSkalierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NotizenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmnuExportData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SichtbarerChartbereichToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BerechnungHinzufügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Unlike the other toolbar images, this one is loaded from the form's resources through the
    ''' ComponentResourceManager, and the button keeps the default AutoToolTip and has no Text.
    ''' </summary>
    Friend WithEvents tsbtReport As System.Windows.Forms.ToolStripButton

End Class

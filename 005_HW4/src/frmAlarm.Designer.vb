Partial Class frmAlarm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlarm))
        Me.lwAlerts = New System.Windows.Forms.ListView()
        Me.chStatus = New System.Windows.Forms.ColumnHeader()
        Me.chDate = New System.Windows.Forms.ColumnHeader()
        Me.chDeviceDescription = New System.Windows.Forms.ColumnHeader()
        Me.chAlarmDescription = New System.Windows.Forms.ColumnHeader()
        Me.chText = New System.Windows.Forms.ColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuPrint = New System.Windows.Forms.MenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem()
        Me.mnuLoadArchiv = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.mnuClose = New System.Windows.Forms.MenuItem()
        Me.mnuView = New System.Windows.Forms.MenuItem()
        Me.mnuDay = New System.Windows.Forms.MenuItem()
        Me.mnuWeek = New System.Windows.Forms.MenuItem()
        Me.mnuMonth = New System.Windows.Forms.MenuItem()
        Me.mnuShow25 = New System.Windows.Forms.MenuItem()
        Me.mnuShow50 = New System.Windows.Forms.MenuItem()
        Me.mnuShowTimespan = New System.Windows.Forms.MenuItem()
        Me.MenuItem13 = New System.Windows.Forms.MenuItem()
        Me.mnuNavi = New System.Windows.Forms.MenuItem()
        Me.mnuFirst = New System.Windows.Forms.MenuItem()
        Me.mnuBack = New System.Windows.Forms.MenuItem()
        Me.mnuForward = New System.Windows.Forms.MenuItem()
        Me.mnuLast = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuLowLevel = New System.Windows.Forms.MenuItem()
        Me.mnuMediumLevel = New System.Windows.Forms.MenuItem()
        Me.mnuHighLevel = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.mnuHideInactive = New System.Windows.Forms.MenuItem()
        Me.mnuHideAcknowledged = New System.Windows.Forms.MenuItem()
        Me.mnuMarkAsRead = New System.Windows.Forms.MenuItem()
        Me.mnuExtras = New System.Windows.Forms.MenuItem()
        Me.mnuCollumnConfig = New System.Windows.Forms.MenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.TSTBSearch = New uCtrlAutoSizeToolstripTextBox()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lwAlerts
        '
        Me.lwAlerts.AllowColumnReorder = True
        Me.lwAlerts.CheckBoxes = True
        Me.lwAlerts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chStatus, Me.chDate, Me.chDeviceDescription, Me.chAlarmDescription, Me.chText})
        Me.lwAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lwAlerts.FullRowSelect = True
        Me.lwAlerts.GridLines = True
        Me.lwAlerts.HideSelection = False
        Me.lwAlerts.Location = New System.Drawing.Point(0, 50)
        Me.lwAlerts.MultiSelect = False
        Me.lwAlerts.Name = "lwAlerts"
        Me.lwAlerts.Size = New System.Drawing.Size(656, 136)
        Me.lwAlerts.SmallImageList = Me.ImageList1
        Me.lwAlerts.TabIndex = 2
        Me.lwAlerts.UseCompatibleStateImageBehavior = False
        Me.lwAlerts.View = System.Windows.Forms.View.Details
        '
        'chStatus
        '
        Me.chStatus.Text = "$Status"
        Me.chStatus.Width = 49
        '
        'chDate
        '
        Me.chDate.Text = "Zeit"
        Me.chDate.Width = 120
        '
        'chDeviceDescription
        '
        Me.chDeviceDescription.Text = "$Gerät"
        Me.chDeviceDescription.Width = 120
        '
        'chAlarmDescription
        '
        Me.chAlarmDescription.Text = "$Alarm"
        Me.chAlarmDescription.Width = 145
        '
        'chText
        '
        Me.chText.Text = "$Quittierungstext"
        Me.chText.Width = 218
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "alarm_green.ico")
        Me.ImageList1.Images.SetKeyName(1, "alarm_orange.ico")
        Me.ImageList1.Images.SetKeyName(2, "alarm_red.ico")
        Me.ImageList1.Images.SetKeyName(3, "Level_green.ico")
        Me.ImageList1.Images.SetKeyName(4, "Level_orange.ico")
        Me.ImageList1.Images.SetKeyName(5, "Level_Red.ico")
        Me.ImageList1.Images.SetKeyName(6, "SUCCESS.ICO")
        Me.ImageList1.Images.SetKeyName(7, "Level_uncolored.ico")
        Me.ImageList1.Images.SetKeyName(8, "alarm_uncolored.ico")
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuView, Me.mnuExtras})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrint, Me.mnuSaveAs, Me.mnuLoadArchiv, Me.MenuItem15, Me.mnuClose})
        Me.mnuFile.Text = "$Datei"
        '
        'mnuPrint
        '
        Me.mnuPrint.Index = 0
        Me.mnuPrint.Text = "$Drucken"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Index = 1
        Me.mnuSaveAs.Text = "$Speichern unter"
        '
        'mnuLoadArchiv
        '
        Me.mnuLoadArchiv.Index = 2
        Me.mnuLoadArchiv.Text = "$Archiv laden"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 3
        Me.MenuItem15.Text = "-"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 4
        Me.mnuClose.Text = "$Beenden"
        '
        'mnuView
        '
        Me.mnuView.Index = 1
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDay, Me.mnuWeek, Me.mnuMonth, Me.mnuShow25, Me.mnuShow50, Me.mnuShowTimespan, Me.MenuItem13, Me.mnuNavi, Me.MenuItem3, Me.mnuLowLevel, Me.mnuMediumLevel, Me.mnuHighLevel, Me.MenuItem14, Me.mnuHideInactive, Me.mnuHideAcknowledged, Me.mnuMarkAsRead})
        Me.mnuView.Text = "$Ansicht"
        '
        'mnuDay
        '
        Me.mnuDay.Checked = True
        Me.mnuDay.Index = 0
        Me.mnuDay.RadioCheck = True
        Me.mnuDay.Text = "$Tag"
        '
        'mnuWeek
        '
        Me.mnuWeek.Index = 1
        Me.mnuWeek.RadioCheck = True
        Me.mnuWeek.Text = "$Woche"
        '
        'mnuMonth
        '
        Me.mnuMonth.Index = 2
        Me.mnuMonth.RadioCheck = True
        Me.mnuMonth.Text = "$Monat"
        '
        'mnuShow25
        '
        Me.mnuShow25.Index = 3
        Me.mnuShow25.RadioCheck = True
        Me.mnuShow25.Text = "$25 pro Seite"
        '
        'mnuShow50
        '
        Me.mnuShow50.Index = 4
        Me.mnuShow50.RadioCheck = True
        Me.mnuShow50.Text = "$50 pro Seite"
        '
        'mnuShowTimespan
        '
        Me.mnuShowTimespan.Index = 5
        Me.mnuShowTimespan.Text = "$Pro Zeitraum"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 6
        Me.MenuItem13.Text = "-"
        '
        'mnuNavi
        '
        Me.mnuNavi.Index = 7
        Me.mnuNavi.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFirst, Me.mnuBack, Me.mnuForward, Me.mnuLast})
        Me.mnuNavi.Text = "$Navigation"
        '
        'mnuFirst
        '
        Me.mnuFirst.Index = 0
        Me.mnuFirst.Text = "$Zum Anfang"
        '
        'mnuBack
        '
        Me.mnuBack.Index = 1
        Me.mnuBack.Text = "$Zurück"
        '
        'mnuForward
        '
        Me.mnuForward.Index = 2
        Me.mnuForward.Text = "$Vorwärts"
        '
        'mnuLast
        '
        Me.mnuLast.Index = 3
        Me.mnuLast.Text = "Zum Ende"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 8
        Me.MenuItem3.Text = "-"
        '
        'mnuLowLevel
        '
        Me.mnuLowLevel.Checked = True
        Me.mnuLowLevel.Index = 9
        Me.mnuLowLevel.Text = "$Priorität klein"
        '
        'mnuMediumLevel
        '
        Me.mnuMediumLevel.Checked = True
        Me.mnuMediumLevel.Index = 10
        Me.mnuMediumLevel.Text = "$Priorität mittel"
        '
        'mnuHighLevel
        '
        Me.mnuHighLevel.Checked = True
        Me.mnuHighLevel.Index = 11
        Me.mnuHighLevel.Text = "$Priorität Hoch"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 12
        Me.MenuItem14.Text = "-"
        '
        'mnuHideInactive
        '
        Me.mnuHideInactive.Index = 13
        Me.mnuHideInactive.Text = "$Nur aktive Alame zeigen"
        '
        'mnuHideAcknowledged
        '
        Me.mnuHideAcknowledged.Index = 14
        Me.mnuHideAcknowledged.Text = "$Nur nicht quittierte Alame zeigen"
        '
        'mnuMarkAsRead
        '
        Me.mnuMarkAsRead.Index = 15
        Me.mnuMarkAsRead.Text = "$Alle als gelesen markieren"
        '
        'mnuExtras
        '
        Me.mnuExtras.Index = 2
        Me.mnuExtras.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCollumnConfig})
        Me.mnuExtras.Text = "$Extras"
        '
        'mnuCollumnConfig
        '
        Me.mnuCollumnConfig.Index = 0
        Me.mnuCollumnConfig.Text = "$Spalten konfigurieren"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 186)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(656, 22)
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(121, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStripButton1.Checked = True
        Me.ToolStripButton1.CheckOnClick = True
        Me.ToolStripButton1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "$Low Priority Alarme zeigen"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Checked = True
        Me.ToolStripButton2.CheckOnClick = True
        Me.ToolStripButton2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        Me.ToolStripButton2.ToolTipText = "$Medium Priority alarme anzeigen"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Checked = True
        Me.ToolStripButton3.CheckOnClick = True
        Me.ToolStripButton3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "ToolStripButton3"
        Me.ToolStripButton3.ToolTipText = "$High Priority alarme anzeigen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.CheckOnClick = True
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "ToolStripButton4"
        Me.ToolStripButton4.ToolTipText = "$Nur aktive Alarme zeigen"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.CheckOnClick = True
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton5.Text = "ToolStripButton5"
        Me.ToolStripButton5.ToolTipText = "$Nur nicht bestätigte Alarme zeigen"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton8.Text = "ToolStripButton8"
        Me.ToolStripButton8.ToolTipText = "$Anfang"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Text = "ToolStripButton6"
        Me.ToolStripButton6.ToolTipText = "$zurück"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton7.Text = "ToolStripButton7"
        Me.ToolStripButton7.ToolTipText = "$vorwärts"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton9.Text = "ToolStripButton9"
        Me.ToolStripButton9.ToolTipText = "$Ende"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripSeparator1, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripSeparator2, Me.ToolStripButton8, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton9})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(656, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.TSTBSearch})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip2.Size = New System.Drawing.Size(656, 25)
        Me.ToolStrip2.Stretch = True
        Me.ToolStrip2.TabIndex = 7
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(39, 22)
        Me.ToolStripLabel1.Text = "$Filter"
        '
        'TSTBSearch
        '
        Me.TSTBSearch.Name = "TSTBSearch"
        Me.TSTBSearch.Size = New System.Drawing.Size(583, 25)
        '
        'frmAlarm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(656, 208)
        Me.Controls.Add(Me.lwAlerts)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(100, 100)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(184, 128)
        Me.Name = "frmAlarm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "$Alarm"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents lwAlerts As System.Windows.Forms.ListView
    Friend WithEvents chDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDeviceDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAlarmDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents chText As System.Windows.Forms.ColumnHeader
    Friend WithEvents chStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents mnuHideInactive As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHideAcknowledged As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDay As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWeek As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMonth As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLowLevel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMediumLevel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHighLevel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExtras As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCollumnConfig As System.Windows.Forms.MenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuNavi As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFirst As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBack As System.Windows.Forms.MenuItem
    Friend WithEvents mnuForward As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLast As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLoadArchiv As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShow25 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShow50 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMarkAsRead As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowTimespan As System.Windows.Forms.MenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TSTBSearch As uCtrlAutoSizeToolstripTextBox

End Class

Partial Class frmCalc
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalc))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem100 = New System.Windows.Forms.MenuItem
        Me.MenuItem110 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem120 = New System.Windows.Forms.MenuItem
        Me.MenuItem400 = New System.Windows.Forms.MenuItem
        Me.MenuItem401 = New System.Windows.Forms.MenuItem
        Me.MenuItem402 = New System.Windows.Forms.MenuItem
        Me.MenuItem403 = New System.Windows.Forms.MenuItem
        Me.MenuItem404 = New System.Windows.Forms.MenuItem
        Me.MenuItem405 = New System.Windows.Forms.MenuItem
        Me.MenuItem406 = New System.Windows.Forms.MenuItem
        Me.MenuItem407 = New System.Windows.Forms.MenuItem
        Me.MenuItem408 = New System.Windows.Forms.MenuItem
        Me.MenuItem409 = New System.Windows.Forms.MenuItem
        Me.MenuItem410 = New System.Windows.Forms.MenuItem
        Me.MenuItem411 = New System.Windows.Forms.MenuItem
        Me.MenuItem412 = New System.Windows.Forms.MenuItem
        Me.MenuItem413 = New System.Windows.Forms.MenuItem
        Me.MenuItem414 = New System.Windows.Forms.MenuItem
        Me.mnuExtras = New System.Windows.Forms.MenuItem
        Me.mnuUnitConvert = New System.Windows.Forms.MenuItem
        Me.MenuItem600 = New System.Windows.Forms.MenuItem
        Me.MenuItem610 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem650 = New System.Windows.Forms.MenuItem
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.SaveCalculation = New System.Windows.Forms.ToolBarButton
        Me.StartCalculation = New System.Windows.Forms.ToolBarButton
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.PnlInput = New System.Windows.Forms.Panel
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.lblHi2 = New System.Windows.Forms.Label
        Me.lblTi2 = New System.Windows.Forms.Label
        Me.lblPi2 = New System.Windows.Forms.Label
        Me.lblHi1 = New System.Windows.Forms.Label
        Me.lblTi1 = New System.Windows.Forms.Label
        Me.lblPi1 = New System.Windows.Forms.Label
        Me.lblPi = New System.Windows.Forms.Label
        Me.lblTi = New System.Windows.Forms.Label
        Me.lblHi = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblWt1 = New System.Windows.Forms.Label
        Me.lblWft1 = New System.Windows.Forms.Label
        Me.lblW1 = New System.Windows.Forms.Label
        Me.lblV1 = New System.Windows.Forms.Label
        Me.lblSD2 = New System.Windows.Forms.Label
        Me.lblP2 = New System.Windows.Forms.Label
        Me.LblT2 = New System.Windows.Forms.Label
        Me.lblWt = New System.Windows.Forms.Label
        Me.lblWft = New System.Windows.Forms.Label
        Me.lblP = New System.Windows.Forms.Label
        Me.lblW = New System.Windows.Forms.Label
        Me.LblT = New System.Windows.Forms.Label
        Me.lblPD = New System.Windows.Forms.Label
        Me.lblNT = New System.Windows.Forms.Label
        Me.lblMM = New System.Windows.Forms.Label
        Me.LblH = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblV = New System.Windows.Forms.Label
        Me.lblE = New System.Windows.Forms.Label
        Me.lblSD = New System.Windows.Forms.Label
        Me.lblWs = New System.Windows.Forms.Label
        Me.lblWp = New System.Windows.Forms.Label
        Me.lblFp = New System.Windows.Forms.Label
        Me.lblTp = New System.Windows.Forms.Label
        Me.lblFp1 = New System.Windows.Forms.Label
        Me.lblDp1 = New System.Windows.Forms.Label
        Me.lblPD1 = New System.Windows.Forms.Label
        Me.lblPNT1 = New System.Windows.Forms.Label
        Me.lblPMM1 = New System.Windows.Forms.Label
        Me.lblP1 = New System.Windows.Forms.Label
        Me.LblT1 = New System.Windows.Forms.Label
        Me.LblH1 = New System.Windows.Forms.Label
        Me.lblE1 = New System.Windows.Forms.Label
        Me.lblSD1 = New System.Windows.Forms.Label
        Me.lblWs1 = New System.Windows.Forms.Label
        Me.lblWp1 = New System.Windows.Forms.Label
        Me.lbl_resV = New System.Windows.Forms.Label
        Me.lbl_resE = New System.Windows.Forms.Label
        Me.lbl_resSD = New System.Windows.Forms.Label
        Me.lbl_resWs = New System.Windows.Forms.Label
        Me.lbl_resWp = New System.Windows.Forms.Label
        Me.lbl_resWt = New System.Windows.Forms.Label
        Me.lbl_resWft = New System.Windows.Forms.Label
        Me.lbl_resW = New System.Windows.Forms.Label
        Me.lbl_resFp = New System.Windows.Forms.Label
        Me.lbl_resTp = New System.Windows.Forms.Label
        Me.lbl_resPD = New System.Windows.Forms.Label
        Me.lbl_resNt = New System.Windows.Forms.Label
        Me.lbl_resMM = New System.Windows.Forms.Label
        Me.lbl_resP = New System.Windows.Forms.Label
        Me.lbl_resT = New System.Windows.Forms.Label
        Me.lbl_resH = New System.Windows.Forms.Label
        Me.lblWt2 = New System.Windows.Forms.Label
        Me.lblWft2 = New System.Windows.Forms.Label
        Me.lblW2 = New System.Windows.Forms.Label
        Me.lblPD2 = New System.Windows.Forms.Label
        Me.lblWs2 = New System.Windows.Forms.Label
        Me.LblH2 = New System.Windows.Forms.Label
        Me.lblV2 = New System.Windows.Forms.Label
        Me.lblE2 = New System.Windows.Forms.Label
        Me.lblFp2 = New System.Windows.Forms.Label
        Me.lblDp2 = New System.Windows.Forms.Label
        Me.lblWp2 = New System.Windows.Forms.Label
        Me.lblPNT2 = New System.Windows.Forms.Label
        Me.lblMM2 = New System.Windows.Forms.Label
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlInput.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 501)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(672, 16)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 14
        Me.StatusBar1.Text = "xHygroLog NT1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel1.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        Me.StatusBarPanel1.MinWidth = 200
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Text = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 200
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem100, Me.MenuItem400, Me.mnuExtras, Me.MenuItem600})
        '
        'MenuItem100
        '
        Me.MenuItem100.Index = 0
        Me.MenuItem100.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem110, Me.MenuItem4, Me.MenuItem120})
        Me.MenuItem100.Text = "xDatei"
        '
        'MenuItem110
        '
        Me.MenuItem110.Index = 0
        Me.MenuItem110.Text = "xÖffnen"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'MenuItem120
        '
        Me.MenuItem120.Index = 2
        Me.MenuItem120.Text = "xBeenden"
        '
        'MenuItem400
        '
        Me.MenuItem400.Index = 1
        Me.MenuItem400.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem401, Me.MenuItem402, Me.MenuItem403, Me.MenuItem404, Me.MenuItem405, Me.MenuItem406, Me.MenuItem407, Me.MenuItem408, Me.MenuItem409, Me.MenuItem410, Me.MenuItem411, Me.MenuItem412, Me.MenuItem413, Me.MenuItem414})
        Me.MenuItem400.Text = "xBekannter Wert"
        '
        'MenuItem401
        '
        Me.MenuItem401.Index = 0
        Me.MenuItem401.Text = "xFeuchte"
        '
        'MenuItem402
        '
        Me.MenuItem402.Index = 1
        Me.MenuItem402.Text = "xTemperatur"
        '
        'MenuItem403
        '
        Me.MenuItem403.Index = 2
        Me.MenuItem403.Text = "xDruck"
        '
        'MenuItem404
        '
        Me.MenuItem404.Index = 3
        Me.MenuItem404.Text = "xHöhe"
        '
        'MenuItem405
        '
        Me.MenuItem405.Index = 4
        Me.MenuItem405.Text = "xTau-/Frostpunkt"
        '
        'MenuItem406
        '
        Me.MenuItem406.Index = 5
        Me.MenuItem406.Text = "xNass- Temperatur"
        '
        'MenuItem407
        '
        Me.MenuItem407.Index = 6
        Me.MenuItem407.Text = "xWasserdampfgehalt (Rel. Luft feucht)"
        '
        'MenuItem408
        '
        Me.MenuItem408.Index = 7
        Me.MenuItem408.Text = "xWassergehalt (Rel. Gem.)"
        '
        'MenuItem409
        '
        Me.MenuItem409.Index = 8
        Me.MenuItem409.Text = "xWassergehalt (Rel. Luft trocken)"
        '
        'MenuItem410
        '
        Me.MenuItem410.Index = 9
        Me.MenuItem410.Text = "xWasserdampfpartialdruck"
        '
        'MenuItem411
        '
        Me.MenuItem411.Index = 10
        Me.MenuItem411.Text = "xWasserdampf - Sättigungsdruck"
        '
        'MenuItem412
        '
        Me.MenuItem412.Index = 11
        Me.MenuItem412.Text = "xSättigungs - Dampfdichte"
        '
        'MenuItem413
        '
        Me.MenuItem413.Index = 12
        Me.MenuItem413.Text = "xEnthalpy"
        '
        'MenuItem414
        '
        Me.MenuItem414.Index = 13
        Me.MenuItem414.Text = "xVolumeneinheit"
        '
        'mnuExtras
        '
        Me.mnuExtras.Index = 2
        Me.mnuExtras.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUnitConvert})
        Me.mnuExtras.Text = "xExtras"
        '
        'mnuUnitConvert
        '
        Me.mnuUnitConvert.Index = 0
        Me.mnuUnitConvert.Text = "xUnit Convert"
        '
        'MenuItem600
        '
        Me.MenuItem600.Index = 3
        Me.MenuItem600.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem610, Me.MenuItem10, Me.MenuItem650})
        Me.MenuItem600.Text = "xHilfe"
        '
        'MenuItem610
        '
        Me.MenuItem610.Index = 0
        Me.MenuItem610.Text = "xHilfethemen"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 1
        Me.MenuItem10.Text = "-"
        '
        'MenuItem650
        '
        Me.MenuItem650.Index = 2
        Me.MenuItem650.Text = "xInfo..."
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.SaveCalculation, Me.StartCalculation})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(672, 28)
        Me.ToolBar1.TabIndex = 15
        Me.ToolBar1.Tag = ""
        '
        'SaveCalculation
        '
        Me.SaveCalculation.ImageIndex = 1
        Me.SaveCalculation.Name = "SaveCalculation"
        Me.SaveCalculation.Tag = "SaveCalculation"
        '
        'StartCalculation
        '
        Me.StartCalculation.ImageIndex = 0
        Me.StartCalculation.Name = "StartCalculation"
        Me.StartCalculation.Tag = "StartCalculation"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "")
        Me.ImageList.Images.SetKeyName(1, "")
        '
        'PnlInput
        '
        Me.PnlInput.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PnlInput.Controls.Add(Me.TextBox3)
        Me.PnlInput.Controls.Add(Me.TextBox2)
        Me.PnlInput.Controls.Add(Me.TextBox1)
        Me.PnlInput.Controls.Add(Me.lblHi2)
        Me.PnlInput.Controls.Add(Me.lblTi2)
        Me.PnlInput.Controls.Add(Me.lblPi2)
        Me.PnlInput.Controls.Add(Me.lblHi1)
        Me.PnlInput.Controls.Add(Me.lblTi1)
        Me.PnlInput.Controls.Add(Me.lblPi1)
        Me.PnlInput.Controls.Add(Me.lblPi)
        Me.PnlInput.Controls.Add(Me.lblTi)
        Me.PnlInput.Controls.Add(Me.lblHi)
        Me.PnlInput.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlInput.Location = New System.Drawing.Point(0, 28)
        Me.PnlInput.Name = "PnlInput"
        Me.PnlInput.Size = New System.Drawing.Size(672, 103)
        Me.PnlInput.TabIndex = 16
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(432, 64)
        Me.TextBox3.MaxLength = 8
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(96, 20)
        Me.TextBox3.TabIndex = 30
        Me.TextBox3.Text = "TextBox3"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(432, 40)
        Me.TextBox2.MaxLength = 8
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(96, 20)
        Me.TextBox2.TabIndex = 29
        Me.TextBox2.Text = "TextBox2"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(432, 16)
        Me.TextBox1.MaxLength = 8
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(96, 20)
        Me.TextBox1.TabIndex = 28
        Me.TextBox1.Text = "TextBox1"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHi2
        '
        Me.lblHi2.AutoSize = True
        Me.lblHi2.BackColor = System.Drawing.Color.Transparent
        Me.lblHi2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHi2.ForeColor = System.Drawing.Color.Black
        Me.lblHi2.Location = New System.Drawing.Point(568, 16)
        Me.lblHi2.Name = "lblHi2"
        Me.lblHi2.Size = New System.Drawing.Size(39, 16)
        Me.lblHi2.TabIndex = 27
        Me.lblHi2.Text = "x%rh"
        '
        'lblTi2
        '
        Me.lblTi2.AutoSize = True
        Me.lblTi2.BackColor = System.Drawing.Color.Transparent
        Me.lblTi2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTi2.ForeColor = System.Drawing.Color.Black
        Me.lblTi2.Location = New System.Drawing.Point(568, 40)
        Me.lblTi2.Name = "lblTi2"
        Me.lblTi2.Size = New System.Drawing.Size(39, 16)
        Me.lblTi2.TabIndex = 26
        Me.lblTi2.Text = "x%rh"
        '
        'lblPi2
        '
        Me.lblPi2.AutoSize = True
        Me.lblPi2.BackColor = System.Drawing.Color.Transparent
        Me.lblPi2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPi2.ForeColor = System.Drawing.Color.Black
        Me.lblPi2.Location = New System.Drawing.Point(568, 64)
        Me.lblPi2.Name = "lblPi2"
        Me.lblPi2.Size = New System.Drawing.Size(39, 16)
        Me.lblPi2.TabIndex = 25
        Me.lblPi2.Text = "x%rh"
        '
        'lblHi1
        '
        Me.lblHi1.AutoSize = True
        Me.lblHi1.BackColor = System.Drawing.Color.Transparent
        Me.lblHi1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHi1.ForeColor = System.Drawing.Color.Black
        Me.lblHi1.Location = New System.Drawing.Point(360, 16)
        Me.lblHi1.Name = "lblHi1"
        Me.lblHi1.Size = New System.Drawing.Size(25, 16)
        Me.lblHi1.TabIndex = 21
        Me.lblHi1.Text = "xH"
        '
        'lblTi1
        '
        Me.lblTi1.AutoSize = True
        Me.lblTi1.BackColor = System.Drawing.Color.Transparent
        Me.lblTi1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTi1.ForeColor = System.Drawing.Color.Black
        Me.lblTi1.Location = New System.Drawing.Point(360, 40)
        Me.lblTi1.Name = "lblTi1"
        Me.lblTi1.Size = New System.Drawing.Size(25, 16)
        Me.lblTi1.TabIndex = 20
        Me.lblTi1.Text = "xH"
        '
        'lblPi1
        '
        Me.lblPi1.AutoSize = True
        Me.lblPi1.BackColor = System.Drawing.Color.Transparent
        Me.lblPi1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPi1.ForeColor = System.Drawing.Color.Black
        Me.lblPi1.Location = New System.Drawing.Point(360, 64)
        Me.lblPi1.Name = "lblPi1"
        Me.lblPi1.Size = New System.Drawing.Size(25, 16)
        Me.lblPi1.TabIndex = 19
        Me.lblPi1.Text = "xH"
        '
        'lblPi
        '
        Me.lblPi.BackColor = System.Drawing.Color.Transparent
        Me.lblPi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPi.ForeColor = System.Drawing.Color.Black
        Me.lblPi.Location = New System.Drawing.Point(88, 64)
        Me.lblPi.Name = "lblPi"
        Me.lblPi.Size = New System.Drawing.Size(264, 16)
        Me.lblPi.TabIndex = 3
        Me.lblPi.Text = "xDruck"
        '
        'lblTi
        '
        Me.lblTi.BackColor = System.Drawing.Color.Transparent
        Me.lblTi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTi.ForeColor = System.Drawing.Color.Black
        Me.lblTi.Location = New System.Drawing.Point(88, 40)
        Me.lblTi.Name = "lblTi"
        Me.lblTi.Size = New System.Drawing.Size(264, 16)
        Me.lblTi.TabIndex = 2
        Me.lblTi.Text = "xTemperatur"
        '
        'lblHi
        '
        Me.lblHi.BackColor = System.Drawing.Color.Transparent
        Me.lblHi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHi.ForeColor = System.Drawing.Color.Black
        Me.lblHi.Location = New System.Drawing.Point(88, 16)
        Me.lblHi.Name = "lblHi"
        Me.lblHi.Size = New System.Drawing.Size(264, 16)
        Me.lblHi.TabIndex = 1
        Me.lblHi.Text = "xFeuchte"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.lblWt1)
        Me.Panel2.Controls.Add(Me.lblWft1)
        Me.Panel2.Controls.Add(Me.lblW1)
        Me.Panel2.Controls.Add(Me.lblV1)
        Me.Panel2.Controls.Add(Me.lblSD2)
        Me.Panel2.Controls.Add(Me.lblP2)
        Me.Panel2.Controls.Add(Me.LblT2)
        Me.Panel2.Controls.Add(Me.lblWt)
        Me.Panel2.Controls.Add(Me.lblWft)
        Me.Panel2.Controls.Add(Me.lblP)
        Me.Panel2.Controls.Add(Me.lblW)
        Me.Panel2.Controls.Add(Me.LblT)
        Me.Panel2.Controls.Add(Me.lblPD)
        Me.Panel2.Controls.Add(Me.lblNT)
        Me.Panel2.Controls.Add(Me.lblMM)
        Me.Panel2.Controls.Add(Me.LblH)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lblV)
        Me.Panel2.Controls.Add(Me.lblE)
        Me.Panel2.Controls.Add(Me.lblSD)
        Me.Panel2.Controls.Add(Me.lblWs)
        Me.Panel2.Controls.Add(Me.lblWp)
        Me.Panel2.Controls.Add(Me.lblFp)
        Me.Panel2.Controls.Add(Me.lblTp)
        Me.Panel2.Controls.Add(Me.lblFp1)
        Me.Panel2.Controls.Add(Me.lblDp1)
        Me.Panel2.Controls.Add(Me.lblPD1)
        Me.Panel2.Controls.Add(Me.lblPNT1)
        Me.Panel2.Controls.Add(Me.lblPMM1)
        Me.Panel2.Controls.Add(Me.lblP1)
        Me.Panel2.Controls.Add(Me.LblT1)
        Me.Panel2.Controls.Add(Me.LblH1)
        Me.Panel2.Controls.Add(Me.lblE1)
        Me.Panel2.Controls.Add(Me.lblSD1)
        Me.Panel2.Controls.Add(Me.lblWs1)
        Me.Panel2.Controls.Add(Me.lblWp1)
        Me.Panel2.Controls.Add(Me.lbl_resV)
        Me.Panel2.Controls.Add(Me.lbl_resE)
        Me.Panel2.Controls.Add(Me.lbl_resSD)
        Me.Panel2.Controls.Add(Me.lbl_resWs)
        Me.Panel2.Controls.Add(Me.lbl_resWp)
        Me.Panel2.Controls.Add(Me.lbl_resWt)
        Me.Panel2.Controls.Add(Me.lbl_resWft)
        Me.Panel2.Controls.Add(Me.lbl_resW)
        Me.Panel2.Controls.Add(Me.lbl_resFp)
        Me.Panel2.Controls.Add(Me.lbl_resTp)
        Me.Panel2.Controls.Add(Me.lbl_resPD)
        Me.Panel2.Controls.Add(Me.lbl_resNt)
        Me.Panel2.Controls.Add(Me.lbl_resMM)
        Me.Panel2.Controls.Add(Me.lbl_resP)
        Me.Panel2.Controls.Add(Me.lbl_resT)
        Me.Panel2.Controls.Add(Me.lbl_resH)
        Me.Panel2.Controls.Add(Me.lblWt2)
        Me.Panel2.Controls.Add(Me.lblWft2)
        Me.Panel2.Controls.Add(Me.lblW2)
        Me.Panel2.Controls.Add(Me.lblPD2)
        Me.Panel2.Controls.Add(Me.lblWs2)
        Me.Panel2.Controls.Add(Me.LblH2)
        Me.Panel2.Controls.Add(Me.lblV2)
        Me.Panel2.Controls.Add(Me.lblE2)
        Me.Panel2.Controls.Add(Me.lblFp2)
        Me.Panel2.Controls.Add(Me.lblDp2)
        Me.Panel2.Controls.Add(Me.lblWp2)
        Me.Panel2.Controls.Add(Me.lblPNT2)
        Me.Panel2.Controls.Add(Me.lblMM2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 131)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(672, 370)
        Me.Panel2.TabIndex = 17
        '
        'lblWt1
        '
        Me.lblWt1.AutoSize = True
        Me.lblWt1.BackColor = System.Drawing.Color.Transparent
        Me.lblWt1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWt1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWt1.Location = New System.Drawing.Point(352, 224)
        Me.lblWt1.Name = "lblWt1"
        Me.lblWt1.Size = New System.Drawing.Size(24, 16)
        Me.lblWt1.TabIndex = 28
        Me.lblWt1.Text = "xR"
        '
        'lblWft1
        '
        Me.lblWft1.AutoSize = True
        Me.lblWft1.BackColor = System.Drawing.Color.Transparent
        Me.lblWft1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWft1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWft1.Location = New System.Drawing.Point(352, 208)
        Me.lblWft1.Name = "lblWft1"
        Me.lblWft1.Size = New System.Drawing.Size(25, 16)
        Me.lblWft1.TabIndex = 27
        Me.lblWft1.Text = "xQ"
        '
        'lblW1
        '
        Me.lblW1.AutoSize = True
        Me.lblW1.BackColor = System.Drawing.Color.Transparent
        Me.lblW1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblW1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblW1.Location = New System.Drawing.Point(352, 192)
        Me.lblW1.Name = "lblW1"
        Me.lblW1.Size = New System.Drawing.Size(33, 16)
        Me.lblW1.TabIndex = 26
        Me.lblW1.Text = "xDV"
        '
        'lblV1
        '
        Me.lblV1.AutoSize = True
        Me.lblV1.BackColor = System.Drawing.Color.Transparent
        Me.lblV1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblV1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblV1.Location = New System.Drawing.Point(352, 328)
        Me.lblV1.Name = "lblV1"
        Me.lblV1.Size = New System.Drawing.Size(15, 16)
        Me.lblV1.TabIndex = 33
        Me.lblV1.Text = "x"
        '
        'lblSD2
        '
        Me.lblSD2.AutoSize = True
        Me.lblSD2.BackColor = System.Drawing.Color.Transparent
        Me.lblSD2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSD2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSD2.Location = New System.Drawing.Point(568, 280)
        Me.lblSD2.Name = "lblSD2"
        Me.lblSD2.Size = New System.Drawing.Size(38, 16)
        Me.lblSD2.TabIndex = 31
        Me.lblSD2.Text = "x%rh"
        '
        'lblP2
        '
        Me.lblP2.AutoSize = True
        Me.lblP2.BackColor = System.Drawing.Color.Transparent
        Me.lblP2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblP2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblP2.Location = New System.Drawing.Point(568, 64)
        Me.lblP2.Name = "lblP2"
        Me.lblP2.Size = New System.Drawing.Size(38, 16)
        Me.lblP2.TabIndex = 20
        Me.lblP2.Text = "x%rh"
        '
        'LblT2
        '
        Me.LblT2.AutoSize = True
        Me.LblT2.BackColor = System.Drawing.Color.Transparent
        Me.LblT2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblT2.Location = New System.Drawing.Point(568, 48)
        Me.LblT2.Name = "LblT2"
        Me.LblT2.Size = New System.Drawing.Size(38, 16)
        Me.LblT2.TabIndex = 19
        Me.LblT2.Text = "x%rh"
        '
        'lblWt
        '
        Me.lblWt.AutoSize = True
        Me.lblWt.BackColor = System.Drawing.Color.Transparent
        Me.lblWt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWt.Location = New System.Drawing.Point(88, 224)
        Me.lblWt.Name = "lblWt"
        Me.lblWt.Size = New System.Drawing.Size(198, 16)
        Me.lblWt.TabIndex = 27
        Me.lblWt.Text = "xWassergehalt (Ref.Luft trocken)"
        '
        'lblWft
        '
        Me.lblWft.AutoSize = True
        Me.lblWft.BackColor = System.Drawing.Color.Transparent
        Me.lblWft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWft.Location = New System.Drawing.Point(88, 208)
        Me.lblWft.Name = "lblWft"
        Me.lblWft.Size = New System.Drawing.Size(203, 16)
        Me.lblWft.TabIndex = 26
        Me.lblWft.Text = "xWassergehalt (Ref.Luft gem. f+t)"
        '
        'lblP
        '
        Me.lblP.AutoSize = True
        Me.lblP.BackColor = System.Drawing.Color.Transparent
        Me.lblP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblP.Location = New System.Drawing.Point(88, 64)
        Me.lblP.Name = "lblP"
        Me.lblP.Size = New System.Drawing.Size(49, 16)
        Me.lblP.TabIndex = 19
        Me.lblP.Text = "xDruck"
        '
        'lblW
        '
        Me.lblW.AutoSize = True
        Me.lblW.BackColor = System.Drawing.Color.Transparent
        Me.lblW.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblW.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblW.Location = New System.Drawing.Point(88, 192)
        Me.lblW.Name = "lblW"
        Me.lblW.Size = New System.Drawing.Size(190, 16)
        Me.lblW.TabIndex = 25
        Me.lblW.Text = "xWassergehalt (Ref.Luft feucht)"
        '
        'LblT
        '
        Me.LblT.AutoSize = True
        Me.LblT.BackColor = System.Drawing.Color.Transparent
        Me.LblT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblT.Location = New System.Drawing.Point(88, 48)
        Me.LblT.Name = "LblT"
        Me.LblT.Size = New System.Drawing.Size(79, 16)
        Me.LblT.TabIndex = 34
        Me.LblT.Text = "xTemperatur"
        '
        'lblPD
        '
        Me.lblPD.AutoSize = True
        Me.lblPD.BackColor = System.Drawing.Color.Transparent
        Me.lblPD.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPD.Location = New System.Drawing.Point(88, 128)
        Me.lblPD.Name = "lblPD"
        Me.lblPD.Size = New System.Drawing.Size(113, 16)
        Me.lblPD.TabIndex = 22
        Me.lblPD.Text = "xPsychr. Differenz"
        '
        'lblNT
        '
        Me.lblNT.AutoSize = True
        Me.lblNT.BackColor = System.Drawing.Color.Transparent
        Me.lblNT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNT.Location = New System.Drawing.Point(88, 112)
        Me.lblNT.Name = "lblNT"
        Me.lblNT.Size = New System.Drawing.Size(113, 16)
        Me.lblNT.TabIndex = 21
        Me.lblNT.Text = "xNass Temperatur"
        '
        'lblMM
        '
        Me.lblMM.AutoSize = True
        Me.lblMM.BackColor = System.Drawing.Color.Transparent
        Me.lblMM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMM.Location = New System.Drawing.Point(88, 88)
        Me.lblMM.Name = "lblMM"
        Me.lblMM.Size = New System.Drawing.Size(110, 16)
        Me.lblMM.TabIndex = 20
        Me.lblMM.Text = "xMeter über Meer"
        '
        'LblH
        '
        Me.LblH.AutoSize = True
        Me.LblH.BackColor = System.Drawing.Color.Transparent
        Me.LblH.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblH.Location = New System.Drawing.Point(88, 32)
        Me.LblH.Name = "LblH"
        Me.LblH.Size = New System.Drawing.Size(62, 16)
        Me.LblH.TabIndex = 17
        Me.LblH.Text = "xFeuchte"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(8, 360)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(332, 16)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "xCalculation : WMO, World Meteorological Organization"
        '
        'lblV
        '
        Me.lblV.AutoSize = True
        Me.lblV.BackColor = System.Drawing.Color.Transparent
        Me.lblV.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblV.Location = New System.Drawing.Point(88, 328)
        Me.lblV.Name = "lblV"
        Me.lblV.Size = New System.Drawing.Size(103, 16)
        Me.lblV.TabIndex = 32
        Me.lblV.Text = "xVolumeneinheit"
        '
        'lblE
        '
        Me.lblE.AutoSize = True
        Me.lblE.BackColor = System.Drawing.Color.Transparent
        Me.lblE.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblE.Location = New System.Drawing.Point(88, 312)
        Me.lblE.Name = "lblE"
        Me.lblE.Size = New System.Drawing.Size(69, 16)
        Me.lblE.TabIndex = 31
        Me.lblE.Text = "xEnthalpie"
        '
        'lblSD
        '
        Me.lblSD.AutoSize = True
        Me.lblSD.BackColor = System.Drawing.Color.Transparent
        Me.lblSD.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSD.Location = New System.Drawing.Point(88, 280)
        Me.lblSD.Name = "lblSD"
        Me.lblSD.Size = New System.Drawing.Size(161, 16)
        Me.lblSD.TabIndex = 30
        Me.lblSD.Text = "xSättigungs - Dampfdichte"
        '
        'lblWs
        '
        Me.lblWs.AutoSize = True
        Me.lblWs.BackColor = System.Drawing.Color.Transparent
        Me.lblWs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWs.Location = New System.Drawing.Point(88, 264)
        Me.lblWs.Name = "lblWs"
        Me.lblWs.Size = New System.Drawing.Size(201, 16)
        Me.lblWs.TabIndex = 29
        Me.lblWs.Text = "xWasserdampf - Sättigungsdruck"
        '
        'lblWp
        '
        Me.lblWp.AutoSize = True
        Me.lblWp.BackColor = System.Drawing.Color.Transparent
        Me.lblWp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWp.Location = New System.Drawing.Point(88, 248)
        Me.lblWp.Name = "lblWp"
        Me.lblWp.Size = New System.Drawing.Size(162, 16)
        Me.lblWp.TabIndex = 28
        Me.lblWp.Text = "xWasserdampfpartialdruck"
        '
        'lblFp
        '
        Me.lblFp.AutoSize = True
        Me.lblFp.BackColor = System.Drawing.Color.Transparent
        Me.lblFp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFp.Location = New System.Drawing.Point(88, 168)
        Me.lblFp.Name = "lblFp"
        Me.lblFp.Size = New System.Drawing.Size(77, 16)
        Me.lblFp.TabIndex = 24
        Me.lblFp.Text = "xFrostpunkt"
        '
        'lblTp
        '
        Me.lblTp.AutoSize = True
        Me.lblTp.BackColor = System.Drawing.Color.Transparent
        Me.lblTp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTp.Location = New System.Drawing.Point(88, 152)
        Me.lblTp.Name = "lblTp"
        Me.lblTp.Size = New System.Drawing.Size(67, 16)
        Me.lblTp.TabIndex = 23
        Me.lblTp.Text = "xTaupunkt"
        '
        'lblFp1
        '
        Me.lblFp1.AutoSize = True
        Me.lblFp1.BackColor = System.Drawing.Color.Transparent
        Me.lblFp1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFp1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFp1.Location = New System.Drawing.Point(352, 168)
        Me.lblFp1.Name = "lblFp1"
        Me.lblFp1.Size = New System.Drawing.Size(30, 16)
        Me.lblFp1.TabIndex = 25
        Me.lblFp1.Text = "xFp"
        '
        'lblDp1
        '
        Me.lblDp1.AutoSize = True
        Me.lblDp1.BackColor = System.Drawing.Color.Transparent
        Me.lblDp1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDp1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDp1.Location = New System.Drawing.Point(352, 152)
        Me.lblDp1.Name = "lblDp1"
        Me.lblDp1.Size = New System.Drawing.Size(31, 16)
        Me.lblDp1.TabIndex = 24
        Me.lblDp1.Text = "xDp"
        '
        'lblPD1
        '
        Me.lblPD1.AutoSize = True
        Me.lblPD1.BackColor = System.Drawing.Color.Transparent
        Me.lblPD1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPD1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPD1.Location = New System.Drawing.Point(352, 128)
        Me.lblPD1.Name = "lblPD1"
        Me.lblPD1.Size = New System.Drawing.Size(45, 16)
        Me.lblPD1.TabIndex = 23
        Me.lblPD1.Text = "xT-TW"
        '
        'lblPNT1
        '
        Me.lblPNT1.AutoSize = True
        Me.lblPNT1.BackColor = System.Drawing.Color.Transparent
        Me.lblPNT1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPNT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPNT1.Location = New System.Drawing.Point(352, 112)
        Me.lblPNT1.Name = "lblPNT1"
        Me.lblPNT1.Size = New System.Drawing.Size(30, 16)
        Me.lblPNT1.TabIndex = 22
        Me.lblPNT1.Text = "xTw"
        '
        'lblPMM1
        '
        Me.lblPMM1.AutoSize = True
        Me.lblPMM1.BackColor = System.Drawing.Color.Transparent
        Me.lblPMM1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPMM1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPMM1.Location = New System.Drawing.Point(352, 88)
        Me.lblPMM1.Name = "lblPMM1"
        Me.lblPMM1.Size = New System.Drawing.Size(26, 16)
        Me.lblPMM1.TabIndex = 21
        Me.lblPMM1.Text = "xm"
        '
        'lblP1
        '
        Me.lblP1.AutoSize = True
        Me.lblP1.BackColor = System.Drawing.Color.Transparent
        Me.lblP1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblP1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblP1.Location = New System.Drawing.Point(352, 64)
        Me.lblP1.Name = "lblP1"
        Me.lblP1.Size = New System.Drawing.Size(24, 16)
        Me.lblP1.TabIndex = 20
        Me.lblP1.Text = "xP"
        '
        'LblT1
        '
        Me.LblT1.AutoSize = True
        Me.LblT1.BackColor = System.Drawing.Color.Transparent
        Me.LblT1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblT1.Location = New System.Drawing.Point(352, 48)
        Me.LblT1.Name = "LblT1"
        Me.LblT1.Size = New System.Drawing.Size(22, 16)
        Me.LblT1.TabIndex = 19
        Me.LblT1.Text = "xT"
        '
        'LblH1
        '
        Me.LblH1.AutoSize = True
        Me.LblH1.BackColor = System.Drawing.Color.Transparent
        Me.LblH1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblH1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblH1.Location = New System.Drawing.Point(352, 32)
        Me.LblH1.Name = "LblH1"
        Me.LblH1.Size = New System.Drawing.Size(24, 16)
        Me.LblH1.TabIndex = 18
        Me.LblH1.Text = "xH"
        '
        'lblE1
        '
        Me.lblE1.AutoSize = True
        Me.lblE1.BackColor = System.Drawing.Color.Transparent
        Me.lblE1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblE1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblE1.Location = New System.Drawing.Point(352, 312)
        Me.lblE1.Name = "lblE1"
        Me.lblE1.Size = New System.Drawing.Size(17, 16)
        Me.lblE1.TabIndex = 32
        Me.lblE1.Text = "H"
        '
        'lblSD1
        '
        Me.lblSD1.AutoSize = True
        Me.lblSD1.BackColor = System.Drawing.Color.Transparent
        Me.lblSD1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSD1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSD1.Location = New System.Drawing.Point(352, 280)
        Me.lblSD1.Name = "lblSD1"
        Me.lblSD1.Size = New System.Drawing.Size(36, 16)
        Me.lblSD1.TabIndex = 31
        Me.lblSD1.Text = "xDvs"
        '
        'lblWs1
        '
        Me.lblWs1.AutoSize = True
        Me.lblWs1.BackColor = System.Drawing.Color.Transparent
        Me.lblWs1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWs1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWs1.Location = New System.Drawing.Point(352, 264)
        Me.lblWs1.Name = "lblWs1"
        Me.lblWs1.Size = New System.Drawing.Size(33, 16)
        Me.lblWs1.TabIndex = 30
        Me.lblWs1.Text = "xEw"
        '
        'lblWp1
        '
        Me.lblWp1.AutoSize = True
        Me.lblWp1.BackColor = System.Drawing.Color.Transparent
        Me.lblWp1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWp1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWp1.Location = New System.Drawing.Point(352, 248)
        Me.lblWp1.Name = "lblWp1"
        Me.lblWp1.Size = New System.Drawing.Size(24, 16)
        Me.lblWp1.TabIndex = 29
        Me.lblWp1.Text = "xE"
        '
        'lbl_resV
        '
        Me.lbl_resV.AutoSize = True
        Me.lbl_resV.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resV.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resV.Location = New System.Drawing.Point(472, 328)
        Me.lbl_resV.Name = "lbl_resV"
        Me.lbl_resV.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resV.TabIndex = 34
        Me.lbl_resV.Text = "x100.00"
        Me.lbl_resV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resE
        '
        Me.lbl_resE.AutoSize = True
        Me.lbl_resE.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resE.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resE.Location = New System.Drawing.Point(472, 312)
        Me.lbl_resE.Name = "lbl_resE"
        Me.lbl_resE.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resE.TabIndex = 33
        Me.lbl_resE.Text = "x100.00"
        Me.lbl_resE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resSD
        '
        Me.lbl_resSD.AutoSize = True
        Me.lbl_resSD.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resSD.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resSD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resSD.Location = New System.Drawing.Point(472, 280)
        Me.lbl_resSD.Name = "lbl_resSD"
        Me.lbl_resSD.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resSD.TabIndex = 32
        Me.lbl_resSD.Text = "x100.00"
        Me.lbl_resSD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resWs
        '
        Me.lbl_resWs.AutoSize = True
        Me.lbl_resWs.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resWs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resWs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resWs.Location = New System.Drawing.Point(472, 264)
        Me.lbl_resWs.Name = "lbl_resWs"
        Me.lbl_resWs.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resWs.TabIndex = 31
        Me.lbl_resWs.Text = "x100.00"
        Me.lbl_resWs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resWp
        '
        Me.lbl_resWp.AutoSize = True
        Me.lbl_resWp.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resWp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resWp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resWp.Location = New System.Drawing.Point(472, 248)
        Me.lbl_resWp.Name = "lbl_resWp"
        Me.lbl_resWp.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resWp.TabIndex = 30
        Me.lbl_resWp.Text = "x100.00"
        Me.lbl_resWp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resWt
        '
        Me.lbl_resWt.AutoSize = True
        Me.lbl_resWt.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resWt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resWt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resWt.Location = New System.Drawing.Point(472, 224)
        Me.lbl_resWt.Name = "lbl_resWt"
        Me.lbl_resWt.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resWt.TabIndex = 29
        Me.lbl_resWt.Text = "x100.00"
        Me.lbl_resWt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resWft
        '
        Me.lbl_resWft.AutoSize = True
        Me.lbl_resWft.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resWft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resWft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resWft.Location = New System.Drawing.Point(472, 208)
        Me.lbl_resWft.Name = "lbl_resWft"
        Me.lbl_resWft.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resWft.TabIndex = 28
        Me.lbl_resWft.Text = "x100.00"
        Me.lbl_resWft.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resW
        '
        Me.lbl_resW.AutoSize = True
        Me.lbl_resW.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resW.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resW.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resW.Location = New System.Drawing.Point(472, 192)
        Me.lbl_resW.Name = "lbl_resW"
        Me.lbl_resW.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resW.TabIndex = 27
        Me.lbl_resW.Text = "x100.00"
        Me.lbl_resW.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resFp
        '
        Me.lbl_resFp.AutoSize = True
        Me.lbl_resFp.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resFp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resFp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resFp.Location = New System.Drawing.Point(472, 168)
        Me.lbl_resFp.Name = "lbl_resFp"
        Me.lbl_resFp.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resFp.TabIndex = 26
        Me.lbl_resFp.Text = "x100.00"
        Me.lbl_resFp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resTp
        '
        Me.lbl_resTp.AutoSize = True
        Me.lbl_resTp.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resTp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resTp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resTp.Location = New System.Drawing.Point(472, 152)
        Me.lbl_resTp.Name = "lbl_resTp"
        Me.lbl_resTp.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resTp.TabIndex = 25
        Me.lbl_resTp.Text = "x100.00"
        Me.lbl_resTp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resPD
        '
        Me.lbl_resPD.AutoSize = True
        Me.lbl_resPD.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resPD.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resPD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resPD.Location = New System.Drawing.Point(472, 128)
        Me.lbl_resPD.Name = "lbl_resPD"
        Me.lbl_resPD.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resPD.TabIndex = 24
        Me.lbl_resPD.Text = "x100.00"
        Me.lbl_resPD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resNt
        '
        Me.lbl_resNt.AutoSize = True
        Me.lbl_resNt.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resNt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resNt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resNt.Location = New System.Drawing.Point(472, 112)
        Me.lbl_resNt.Name = "lbl_resNt"
        Me.lbl_resNt.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resNt.TabIndex = 23
        Me.lbl_resNt.Text = "x100.00"
        Me.lbl_resNt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resMM
        '
        Me.lbl_resMM.AutoSize = True
        Me.lbl_resMM.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resMM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resMM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resMM.Location = New System.Drawing.Point(472, 88)
        Me.lbl_resMM.Name = "lbl_resMM"
        Me.lbl_resMM.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resMM.TabIndex = 22
        Me.lbl_resMM.Text = "x100.00"
        Me.lbl_resMM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resP
        '
        Me.lbl_resP.AutoSize = True
        Me.lbl_resP.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resP.Location = New System.Drawing.Point(472, 64)
        Me.lbl_resP.Name = "lbl_resP"
        Me.lbl_resP.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resP.TabIndex = 21
        Me.lbl_resP.Text = "x100.00"
        Me.lbl_resP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resT
        '
        Me.lbl_resT.AutoSize = True
        Me.lbl_resT.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resT.Location = New System.Drawing.Point(472, 48)
        Me.lbl_resT.Name = "lbl_resT"
        Me.lbl_resT.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resT.TabIndex = 20
        Me.lbl_resT.Text = "x100.00"
        Me.lbl_resT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_resH
        '
        Me.lbl_resH.AutoSize = True
        Me.lbl_resH.BackColor = System.Drawing.Color.Transparent
        Me.lbl_resH.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_resH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_resH.Location = New System.Drawing.Point(472, 32)
        Me.lbl_resH.Name = "lbl_resH"
        Me.lbl_resH.Size = New System.Drawing.Size(54, 16)
        Me.lbl_resH.TabIndex = 18
        Me.lbl_resH.Text = "x100.00"
        Me.lbl_resH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWt2
        '
        Me.lblWt2.AutoSize = True
        Me.lblWt2.BackColor = System.Drawing.Color.Transparent
        Me.lblWt2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWt2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWt2.Location = New System.Drawing.Point(568, 224)
        Me.lblWt2.Name = "lblWt2"
        Me.lblWt2.Size = New System.Drawing.Size(38, 16)
        Me.lblWt2.TabIndex = 28
        Me.lblWt2.Text = "x%rh"
        '
        'lblWft2
        '
        Me.lblWft2.AutoSize = True
        Me.lblWft2.BackColor = System.Drawing.Color.Transparent
        Me.lblWft2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWft2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWft2.Location = New System.Drawing.Point(568, 208)
        Me.lblWft2.Name = "lblWft2"
        Me.lblWft2.Size = New System.Drawing.Size(38, 16)
        Me.lblWft2.TabIndex = 27
        Me.lblWft2.Text = "x%rh"
        '
        'lblW2
        '
        Me.lblW2.AutoSize = True
        Me.lblW2.BackColor = System.Drawing.Color.Transparent
        Me.lblW2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblW2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblW2.Location = New System.Drawing.Point(568, 192)
        Me.lblW2.Name = "lblW2"
        Me.lblW2.Size = New System.Drawing.Size(38, 16)
        Me.lblW2.TabIndex = 26
        Me.lblW2.Text = "x%rh"
        '
        'lblPD2
        '
        Me.lblPD2.AutoSize = True
        Me.lblPD2.BackColor = System.Drawing.Color.Transparent
        Me.lblPD2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPD2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPD2.Location = New System.Drawing.Point(568, 128)
        Me.lblPD2.Name = "lblPD2"
        Me.lblPD2.Size = New System.Drawing.Size(38, 16)
        Me.lblPD2.TabIndex = 23
        Me.lblPD2.Text = "x%rh"
        '
        'lblWs2
        '
        Me.lblWs2.AutoSize = True
        Me.lblWs2.BackColor = System.Drawing.Color.Transparent
        Me.lblWs2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWs2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWs2.Location = New System.Drawing.Point(568, 264)
        Me.lblWs2.Name = "lblWs2"
        Me.lblWs2.Size = New System.Drawing.Size(38, 16)
        Me.lblWs2.TabIndex = 30
        Me.lblWs2.Text = "x%rh"
        '
        'LblH2
        '
        Me.LblH2.AutoSize = True
        Me.LblH2.BackColor = System.Drawing.Color.Transparent
        Me.LblH2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblH2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblH2.Location = New System.Drawing.Point(568, 32)
        Me.LblH2.Name = "LblH2"
        Me.LblH2.Size = New System.Drawing.Size(38, 16)
        Me.LblH2.TabIndex = 18
        Me.LblH2.Text = "x%rh"
        '
        'lblV2
        '
        Me.lblV2.AutoSize = True
        Me.lblV2.BackColor = System.Drawing.Color.Transparent
        Me.lblV2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblV2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblV2.Location = New System.Drawing.Point(568, 328)
        Me.lblV2.Name = "lblV2"
        Me.lblV2.Size = New System.Drawing.Size(38, 16)
        Me.lblV2.TabIndex = 33
        Me.lblV2.Text = "x%rh"
        '
        'lblE2
        '
        Me.lblE2.AutoSize = True
        Me.lblE2.BackColor = System.Drawing.Color.Transparent
        Me.lblE2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblE2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblE2.Location = New System.Drawing.Point(568, 312)
        Me.lblE2.Name = "lblE2"
        Me.lblE2.Size = New System.Drawing.Size(38, 16)
        Me.lblE2.TabIndex = 32
        Me.lblE2.Text = "x%rh"
        '
        'lblFp2
        '
        Me.lblFp2.AutoSize = True
        Me.lblFp2.BackColor = System.Drawing.Color.Transparent
        Me.lblFp2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFp2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFp2.Location = New System.Drawing.Point(568, 168)
        Me.lblFp2.Name = "lblFp2"
        Me.lblFp2.Size = New System.Drawing.Size(38, 16)
        Me.lblFp2.TabIndex = 25
        Me.lblFp2.Text = "x%rh"
        '
        'lblDp2
        '
        Me.lblDp2.AutoSize = True
        Me.lblDp2.BackColor = System.Drawing.Color.Transparent
        Me.lblDp2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDp2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDp2.Location = New System.Drawing.Point(568, 152)
        Me.lblDp2.Name = "lblDp2"
        Me.lblDp2.Size = New System.Drawing.Size(38, 16)
        Me.lblDp2.TabIndex = 24
        Me.lblDp2.Text = "x%rh"
        '
        'lblWp2
        '
        Me.lblWp2.AutoSize = True
        Me.lblWp2.BackColor = System.Drawing.Color.Transparent
        Me.lblWp2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWp2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWp2.Location = New System.Drawing.Point(568, 248)
        Me.lblWp2.Name = "lblWp2"
        Me.lblWp2.Size = New System.Drawing.Size(38, 16)
        Me.lblWp2.TabIndex = 29
        Me.lblWp2.Text = "x%rh"
        '
        'lblPNT2
        '
        Me.lblPNT2.AutoSize = True
        Me.lblPNT2.BackColor = System.Drawing.Color.Transparent
        Me.lblPNT2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPNT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPNT2.Location = New System.Drawing.Point(568, 112)
        Me.lblPNT2.Name = "lblPNT2"
        Me.lblPNT2.Size = New System.Drawing.Size(38, 16)
        Me.lblPNT2.TabIndex = 22
        Me.lblPNT2.Text = "x%rh"
        '
        'lblMM2
        '
        Me.lblMM2.AutoSize = True
        Me.lblMM2.BackColor = System.Drawing.Color.Transparent
        Me.lblMM2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMM2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMM2.Location = New System.Drawing.Point(568, 88)
        Me.lblMM2.Name = "lblMM2"
        Me.lblMM2.Size = New System.Drawing.Size(38, 16)
        Me.lblMM2.TabIndex = 21
        Me.lblMM2.Text = "x%rh"
        '
        'frmCalc
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(672, 517)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PnlInput)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(688, 576)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(688, 576)
        Me.Name = "frmCalc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCalc"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlInput.ResumeLayout(False)
        Me.PnlInput.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uCtrlRelais
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ckbBatt As System.Windows.Forms.CheckBox
    Friend WithEvents ckbFlash As System.Windows.Forms.CheckBox
    Friend WithEvents ckbAlertEnd As System.Windows.Forms.CheckBox
    Friend WithEvents ckbTimeout As System.Windows.Forms.CheckBox
    Friend WithEvents txtTimeout As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblOn1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtOnDelay As System.Windows.Forms.TextBox
    Friend WithEvents lblOff1 As System.Windows.Forms.Label
    Friend WithEvents lblActivetime1 As System.Windows.Forms.Label
    Friend WithEvents lblActivetime2 As System.Windows.Forms.Label
    Friend WithEvents lblOff2 As System.Windows.Forms.Label
    Friend WithEvents lblOn2 As System.Windows.Forms.Label
    Friend WithEvents lblActivetime3 As System.Windows.Forms.Label
    Friend WithEvents lblOff3 As System.Windows.Forms.Label
    Friend WithEvents lblOn3 As System.Windows.Forms.Label
    Friend WithEvents ckbUseActivetime As System.Windows.Forms.CheckBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblStop As System.Windows.Forms.Label
    Friend WithEvents lblDays As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStop As System.Windows.Forms.DateTimePicker
    Friend WithEvents ckbMo As System.Windows.Forms.CheckBox
    Friend WithEvents ckbDi As System.Windows.Forms.CheckBox
    Friend WithEvents ckbMi As System.Windows.Forms.CheckBox
    Friend WithEvents ckbDo As System.Windows.Forms.CheckBox
    Friend WithEvents ckbFr As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSa As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSo As System.Windows.Forms.CheckBox
    Friend WithEvents lblOnDelay As System.Windows.Forms.Label
    Friend WithEvents ckbDigInp1 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbDigInp2 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSupply As System.Windows.Forms.CheckBox
    Friend WithEvents llRelaisOn As System.Windows.Forms.LinkLabel
    Friend WithEvents llRelaisOff As System.Windows.Forms.LinkLabel
    Friend WithEvents ckbProbe1 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbProbe2 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbProbe3 As System.Windows.Forms.CheckBox
    Friend WithEvents pnlOff As System.Windows.Forms.Panel
    Friend WithEvents pnlOn As System.Windows.Forms.Panel
    Friend WithEvents pnlActivetime As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblOn1 = New System.Windows.Forms.Label()
        Me.ckbProbe1 = New System.Windows.Forms.CheckBox()
        Me.ckbProbe2 = New System.Windows.Forms.CheckBox()
        Me.ckbProbe3 = New System.Windows.Forms.CheckBox()
        Me.ckbBatt = New System.Windows.Forms.CheckBox()
        Me.ckbFlash = New System.Windows.Forms.CheckBox()
        Me.ckbDigInp1 = New System.Windows.Forms.CheckBox()
        Me.ckbDigInp2 = New System.Windows.Forms.CheckBox()
        Me.ckbAlertEnd = New System.Windows.Forms.CheckBox()
        Me.ckbTimeout = New System.Windows.Forms.CheckBox()
        Me.txtTimeout = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ckbSupply = New System.Windows.Forms.CheckBox()
        Me.lblActivetime1 = New System.Windows.Forms.Label()
        Me.lblOff1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtOnDelay = New System.Windows.Forms.TextBox()
        Me.lblOnDelay = New System.Windows.Forms.Label()
        Me.llRelaisOn = New System.Windows.Forms.LinkLabel()
        Me.llRelaisOff = New System.Windows.Forms.LinkLabel()
        Me.lblActivetime2 = New System.Windows.Forms.Label()
        Me.lblOff2 = New System.Windows.Forms.Label()
        Me.lblOn2 = New System.Windows.Forms.Label()
        Me.ckbSo = New System.Windows.Forms.CheckBox()
        Me.ckbSa = New System.Windows.Forms.CheckBox()
        Me.ckbFr = New System.Windows.Forms.CheckBox()
        Me.ckbDo = New System.Windows.Forms.CheckBox()
        Me.ckbMi = New System.Windows.Forms.CheckBox()
        Me.ckbDi = New System.Windows.Forms.CheckBox()
        Me.ckbMo = New System.Windows.Forms.CheckBox()
        Me.dtpStop = New System.Windows.Forms.DateTimePicker()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.lblStop = New System.Windows.Forms.Label()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.ckbUseActivetime = New System.Windows.Forms.CheckBox()
        Me.lblActivetime3 = New System.Windows.Forms.Label()
        Me.lblOff3 = New System.Windows.Forms.Label()
        Me.lblOn3 = New System.Windows.Forms.Label()
        Me.pnlOff = New System.Windows.Forms.Panel()
        Me.pnlOn = New System.Windows.Forms.Panel()
        Me.pnlActivetime = New System.Windows.Forms.Panel()
        Me.pnlOff.SuspendLayout()
        Me.pnlOn.SuspendLayout()
        Me.pnlActivetime.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblOn1
        '
        Me.lblOn1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOn1.Location = New System.Drawing.Point(8, 16)
        Me.lblOn1.Name = "lblOn1"
        Me.lblOn1.Size = New System.Drawing.Size(120, 18)
        Me.lblOn1.TabIndex = 0
        Me.lblOn1.Text = "$Einschalten"
        Me.lblOn1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbProbe1
        '
        Me.ckbProbe1.Location = New System.Drawing.Point(16, 48)
        Me.ckbProbe1.Name = "ckbProbe1"
        Me.ckbProbe1.Size = New System.Drawing.Size(352, 18)
        Me.ckbProbe1.TabIndex = 1
        Me.ckbProbe1.Text = "$Fühler 1 Alarm"
        '
        'ckbProbe2
        '
        Me.ckbProbe2.Location = New System.Drawing.Point(16, 64)
        Me.ckbProbe2.Name = "ckbProbe2"
        Me.ckbProbe2.Size = New System.Drawing.Size(352, 18)
        Me.ckbProbe2.TabIndex = 2
        Me.ckbProbe2.Text = "$Fühler 2 Alarm"
        '
        'ckbProbe3
        '
        Me.ckbProbe3.Location = New System.Drawing.Point(16, 80)
        Me.ckbProbe3.Name = "ckbProbe3"
        Me.ckbProbe3.Size = New System.Drawing.Size(352, 18)
        Me.ckbProbe3.TabIndex = 3
        Me.ckbProbe3.Text = "$Fühler 3 Alarm"
        '
        'ckbBatt
        '
        Me.ckbBatt.Location = New System.Drawing.Point(16, 176)
        Me.ckbBatt.Name = "ckbBatt"
        Me.ckbBatt.Size = New System.Drawing.Size(352, 18)
        Me.ckbBatt.TabIndex = 8
        Me.ckbBatt.Text = "$Batterie leer"
        '
        'ckbFlash
        '
        Me.ckbFlash.Location = New System.Drawing.Point(16, 144)
        Me.ckbFlash.Name = "ckbFlash"
        Me.ckbFlash.Size = New System.Drawing.Size(352, 18)
        Me.ckbFlash.TabIndex = 6
        Me.ckbFlash.Text = "$Flash Card Fehler"
        '
        'ckbDigInp1
        '
        Me.ckbDigInp1.Location = New System.Drawing.Point(16, 96)
        Me.ckbDigInp1.Name = "ckbDigInp1"
        Me.ckbDigInp1.Size = New System.Drawing.Size(352, 18)
        Me.ckbDigInp1.TabIndex = 4
        Me.ckbDigInp1.Text = "$Digital Input 1 Alarm"
        '
        'ckbDigInp2
        '
        Me.ckbDigInp2.Location = New System.Drawing.Point(16, 112)
        Me.ckbDigInp2.Name = "ckbDigInp2"
        Me.ckbDigInp2.Size = New System.Drawing.Size(352, 18)
        Me.ckbDigInp2.TabIndex = 5
        Me.ckbDigInp2.Text = "$Digital Input 2 Alarm"
        '
        'ckbAlertEnd
        '
        Me.ckbAlertEnd.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertEnd.Location = New System.Drawing.Point(24, 64)
        Me.ckbAlertEnd.Name = "ckbAlertEnd"
        Me.ckbAlertEnd.Size = New System.Drawing.Size(344, 18)
        Me.ckbAlertEnd.TabIndex = 30
        Me.ckbAlertEnd.Text = "$Alarm beendet"
        Me.ckbAlertEnd.UseVisualStyleBackColor = False
        '
        'ckbTimeout
        '
        Me.ckbTimeout.BackColor = System.Drawing.Color.Transparent
        Me.ckbTimeout.Location = New System.Drawing.Point(24, 88)
        Me.ckbTimeout.Name = "ckbTimeout"
        Me.ckbTimeout.Size = New System.Drawing.Size(128, 18)
        Me.ckbTimeout.TabIndex = 32
        Me.ckbTimeout.Text = "$Timeout"
        Me.ckbTimeout.UseVisualStyleBackColor = False
        '
        'txtTimeout
        '
        Me.txtTimeout.Location = New System.Drawing.Point(160, 88)
        Me.txtTimeout.Name = "txtTimeout"
        Me.txtTimeout.Size = New System.Drawing.Size(40, 20)
        Me.txtTimeout.TabIndex = 33
        Me.txtTimeout.Text = "TextBox1"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(200, 88)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(197, 18)
        Me.Label14.TabIndex = 37
        Me.Label14.Text = "[s]"
        '
        'ckbSupply
        '
        Me.ckbSupply.Location = New System.Drawing.Point(16, 160)
        Me.ckbSupply.Name = "ckbSupply"
        Me.ckbSupply.Size = New System.Drawing.Size(352, 18)
        Me.ckbSupply.TabIndex = 7
        Me.ckbSupply.Text = "$Netzteil fehler"
        '
        'lblActivetime1
        '
        Me.lblActivetime1.Location = New System.Drawing.Point(264, 16)
        Me.lblActivetime1.Name = "lblActivetime1"
        Me.lblActivetime1.Size = New System.Drawing.Size(120, 18)
        Me.lblActivetime1.TabIndex = 42
        Me.lblActivetime1.Text = "$Aktiv Zeit"
        Me.lblActivetime1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOff1
        '
        Me.lblOff1.Location = New System.Drawing.Point(136, 16)
        Me.lblOff1.Name = "lblOff1"
        Me.lblOff1.Size = New System.Drawing.Size(120, 18)
        Me.lblOff1.TabIndex = 41
        Me.lblOff1.Text = "$Ausschalten"
        Me.lblOff1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(232, 200)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(165, 18)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "[s]"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOnDelay
        '
        Me.txtOnDelay.Location = New System.Drawing.Point(192, 200)
        Me.txtOnDelay.Name = "txtOnDelay"
        Me.txtOnDelay.Size = New System.Drawing.Size(40, 20)
        Me.txtOnDelay.TabIndex = 9
        Me.txtOnDelay.Text = "TextBox1"
        '
        'lblOnDelay
        '
        Me.lblOnDelay.Location = New System.Drawing.Point(16, 200)
        Me.lblOnDelay.Name = "lblOnDelay"
        Me.lblOnDelay.Size = New System.Drawing.Size(176, 18)
        Me.lblOnDelay.TabIndex = 43
        Me.lblOnDelay.Text = "$Einschaltverzögerung"
        '
        'llRelaisOn
        '
        Me.llRelaisOn.BackColor = System.Drawing.Color.Transparent
        Me.llRelaisOn.Location = New System.Drawing.Point(16, 232)
        Me.llRelaisOn.Name = "llRelaisOn"
        Me.llRelaisOn.Size = New System.Drawing.Size(352, 18)
        Me.llRelaisOn.TabIndex = 10
        Me.llRelaisOn.TabStop = True
        Me.llRelaisOn.Text = "$Relais jetzt Einschalten"
        '
        'llRelaisOff
        '
        Me.llRelaisOff.BackColor = System.Drawing.Color.Transparent
        Me.llRelaisOff.Location = New System.Drawing.Point(24, 112)
        Me.llRelaisOff.Name = "llRelaisOff"
        Me.llRelaisOff.Size = New System.Drawing.Size(344, 18)
        Me.llRelaisOff.TabIndex = 46
        Me.llRelaisOff.TabStop = True
        Me.llRelaisOff.Text = "$Relais jetzt ausschalten"
        '
        'lblActivetime2
        '
        Me.lblActivetime2.BackColor = System.Drawing.Color.Transparent
        Me.lblActivetime2.Location = New System.Drawing.Point(264, 16)
        Me.lblActivetime2.Name = "lblActivetime2"
        Me.lblActivetime2.Size = New System.Drawing.Size(120, 18)
        Me.lblActivetime2.TabIndex = 45
        Me.lblActivetime2.Text = "$Aktiv Zeit"
        Me.lblActivetime2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOff2
        '
        Me.lblOff2.BackColor = System.Drawing.Color.Transparent
        Me.lblOff2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOff2.Location = New System.Drawing.Point(136, 16)
        Me.lblOff2.Name = "lblOff2"
        Me.lblOff2.Size = New System.Drawing.Size(120, 18)
        Me.lblOff2.TabIndex = 44
        Me.lblOff2.Text = "$Ausschalten"
        Me.lblOff2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOn2
        '
        Me.lblOn2.BackColor = System.Drawing.Color.Transparent
        Me.lblOn2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOn2.Location = New System.Drawing.Point(8, 16)
        Me.lblOn2.Name = "lblOn2"
        Me.lblOn2.Size = New System.Drawing.Size(120, 18)
        Me.lblOn2.TabIndex = 43
        Me.lblOn2.Text = "$Einschalten"
        Me.lblOn2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbSo
        '
        Me.ckbSo.BackColor = System.Drawing.Color.Transparent
        Me.ckbSo.Location = New System.Drawing.Point(312, 176)
        Me.ckbSo.Name = "ckbSo"
        Me.ckbSo.Size = New System.Drawing.Size(48, 18)
        Me.ckbSo.TabIndex = 58
        Me.ckbSo.Text = "$So"
        Me.ckbSo.UseVisualStyleBackColor = False
        '
        'ckbSa
        '
        Me.ckbSa.BackColor = System.Drawing.Color.Transparent
        Me.ckbSa.Location = New System.Drawing.Point(264, 176)
        Me.ckbSa.Name = "ckbSa"
        Me.ckbSa.Size = New System.Drawing.Size(48, 18)
        Me.ckbSa.TabIndex = 57
        Me.ckbSa.Text = "$Sa"
        Me.ckbSa.UseVisualStyleBackColor = False
        '
        'ckbFr
        '
        Me.ckbFr.BackColor = System.Drawing.Color.Transparent
        Me.ckbFr.Location = New System.Drawing.Point(216, 176)
        Me.ckbFr.Name = "ckbFr"
        Me.ckbFr.Size = New System.Drawing.Size(48, 18)
        Me.ckbFr.TabIndex = 56
        Me.ckbFr.Text = "$Fr"
        Me.ckbFr.UseVisualStyleBackColor = False
        '
        'ckbDo
        '
        Me.ckbDo.BackColor = System.Drawing.Color.Transparent
        Me.ckbDo.Location = New System.Drawing.Point(168, 176)
        Me.ckbDo.Name = "ckbDo"
        Me.ckbDo.Size = New System.Drawing.Size(48, 18)
        Me.ckbDo.TabIndex = 55
        Me.ckbDo.Text = "$Do"
        Me.ckbDo.UseVisualStyleBackColor = False
        '
        'ckbMi
        '
        Me.ckbMi.BackColor = System.Drawing.Color.Transparent
        Me.ckbMi.Location = New System.Drawing.Point(120, 176)
        Me.ckbMi.Name = "ckbMi"
        Me.ckbMi.Size = New System.Drawing.Size(48, 18)
        Me.ckbMi.TabIndex = 54
        Me.ckbMi.Text = "$Mi"
        Me.ckbMi.UseVisualStyleBackColor = False
        '
        'ckbDi
        '
        Me.ckbDi.BackColor = System.Drawing.Color.Transparent
        Me.ckbDi.Location = New System.Drawing.Point(72, 176)
        Me.ckbDi.Name = "ckbDi"
        Me.ckbDi.Size = New System.Drawing.Size(48, 18)
        Me.ckbDi.TabIndex = 53
        Me.ckbDi.Text = "$Di"
        Me.ckbDi.UseVisualStyleBackColor = False
        '
        'ckbMo
        '
        Me.ckbMo.BackColor = System.Drawing.Color.Transparent
        Me.ckbMo.Location = New System.Drawing.Point(24, 176)
        Me.ckbMo.Name = "ckbMo"
        Me.ckbMo.Size = New System.Drawing.Size(48, 18)
        Me.ckbMo.TabIndex = 52
        Me.ckbMo.Text = "$Mo"
        Me.ckbMo.UseVisualStyleBackColor = False
        '
        'dtpStop
        '
        Me.dtpStop.CustomFormat = "HH:mm"
        Me.dtpStop.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStop.Location = New System.Drawing.Point(144, 119)
        Me.dtpStop.Name = "dtpStop"
        Me.dtpStop.ShowUpDown = True
        Me.dtpStop.Size = New System.Drawing.Size(64, 20)
        Me.dtpStop.TabIndex = 51
        Me.dtpStop.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "HH:mm"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(144, 95)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.ShowUpDown = True
        Me.dtpStart.Size = New System.Drawing.Size(64, 20)
        Me.dtpStart.TabIndex = 50
        Me.dtpStart.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'lblDays
        '
        Me.lblDays.BackColor = System.Drawing.Color.Transparent
        Me.lblDays.Location = New System.Drawing.Point(24, 152)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(328, 18)
        Me.lblDays.TabIndex = 49
        Me.lblDays.Text = "$Wochentage"
        '
        'lblStop
        '
        Me.lblStop.BackColor = System.Drawing.Color.Transparent
        Me.lblStop.Location = New System.Drawing.Point(24, 120)
        Me.lblStop.Name = "lblStop"
        Me.lblStop.Size = New System.Drawing.Size(120, 18)
        Me.lblStop.TabIndex = 48
        Me.lblStop.Text = "$Stopzeit"
        '
        'lblStart
        '
        Me.lblStart.BackColor = System.Drawing.Color.Transparent
        Me.lblStart.Location = New System.Drawing.Point(24, 96)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(112, 18)
        Me.lblStart.TabIndex = 47
        Me.lblStart.Text = "$Startzeit"
        '
        'ckbUseActivetime
        '
        Me.ckbUseActivetime.BackColor = System.Drawing.Color.Transparent
        Me.ckbUseActivetime.Location = New System.Drawing.Point(24, 56)
        Me.ckbUseActivetime.Name = "ckbUseActivetime"
        Me.ckbUseActivetime.Size = New System.Drawing.Size(344, 18)
        Me.ckbUseActivetime.TabIndex = 46
        Me.ckbUseActivetime.Text = "$Aktivzeit verwenden"
        Me.ckbUseActivetime.UseVisualStyleBackColor = False
        '
        'lblActivetime3
        '
        Me.lblActivetime3.BackColor = System.Drawing.Color.Transparent
        Me.lblActivetime3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivetime3.Location = New System.Drawing.Point(264, 16)
        Me.lblActivetime3.Name = "lblActivetime3"
        Me.lblActivetime3.Size = New System.Drawing.Size(120, 18)
        Me.lblActivetime3.TabIndex = 45
        Me.lblActivetime3.Text = "$Aktiv Zeit"
        Me.lblActivetime3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOff3
        '
        Me.lblOff3.BackColor = System.Drawing.Color.Transparent
        Me.lblOff3.Location = New System.Drawing.Point(136, 16)
        Me.lblOff3.Name = "lblOff3"
        Me.lblOff3.Size = New System.Drawing.Size(120, 18)
        Me.lblOff3.TabIndex = 44
        Me.lblOff3.Text = "$Ausschalten"
        Me.lblOff3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOn3
        '
        Me.lblOn3.BackColor = System.Drawing.Color.Transparent
        Me.lblOn3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOn3.Location = New System.Drawing.Point(8, 16)
        Me.lblOn3.Name = "lblOn3"
        Me.lblOn3.Size = New System.Drawing.Size(120, 18)
        Me.lblOn3.TabIndex = 43
        Me.lblOn3.Text = "$Einschalten"
        Me.lblOn3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlOff
        '
        Me.pnlOff.BackColor = System.Drawing.Color.Transparent
        Me.pnlOff.Controls.Add(Me.Label14)
        Me.pnlOff.Controls.Add(Me.llRelaisOff)
        Me.pnlOff.Controls.Add(Me.ckbAlertEnd)
        Me.pnlOff.Controls.Add(Me.lblOff2)
        Me.pnlOff.Controls.Add(Me.lblOn2)
        Me.pnlOff.Controls.Add(Me.ckbTimeout)
        Me.pnlOff.Controls.Add(Me.txtTimeout)
        Me.pnlOff.Controls.Add(Me.lblActivetime2)
        Me.pnlOff.Location = New System.Drawing.Point(0, 0)
        Me.pnlOff.Name = "pnlOff"
        Me.pnlOff.Size = New System.Drawing.Size(400, 264)
        Me.pnlOff.TabIndex = 41
        '
        'pnlOn
        '
        Me.pnlOn.BackColor = System.Drawing.Color.Transparent
        Me.pnlOn.Controls.Add(Me.ckbBatt)
        Me.pnlOn.Controls.Add(Me.ckbSupply)
        Me.pnlOn.Controls.Add(Me.lblActivetime1)
        Me.pnlOn.Controls.Add(Me.lblOn1)
        Me.pnlOn.Controls.Add(Me.lblOnDelay)
        Me.pnlOn.Controls.Add(Me.llRelaisOn)
        Me.pnlOn.Controls.Add(Me.ckbProbe1)
        Me.pnlOn.Controls.Add(Me.ckbFlash)
        Me.pnlOn.Controls.Add(Me.ckbDigInp2)
        Me.pnlOn.Controls.Add(Me.ckbDigInp1)
        Me.pnlOn.Controls.Add(Me.txtOnDelay)
        Me.pnlOn.Controls.Add(Me.Label1)
        Me.pnlOn.Controls.Add(Me.lblOff1)
        Me.pnlOn.Controls.Add(Me.ckbProbe2)
        Me.pnlOn.Controls.Add(Me.ckbProbe3)
        Me.pnlOn.Location = New System.Drawing.Point(0, 0)
        Me.pnlOn.Name = "pnlOn"
        Me.pnlOn.Size = New System.Drawing.Size(400, 264)
        Me.pnlOn.TabIndex = 42
        '
        'pnlActivetime
        '
        Me.pnlActivetime.BackColor = System.Drawing.Color.Transparent
        Me.pnlActivetime.Controls.Add(Me.ckbFr)
        Me.pnlActivetime.Controls.Add(Me.ckbDo)
        Me.pnlActivetime.Controls.Add(Me.ckbMi)
        Me.pnlActivetime.Controls.Add(Me.ckbDi)
        Me.pnlActivetime.Controls.Add(Me.ckbMo)
        Me.pnlActivetime.Controls.Add(Me.dtpStop)
        Me.pnlActivetime.Controls.Add(Me.dtpStart)
        Me.pnlActivetime.Controls.Add(Me.lblDays)
        Me.pnlActivetime.Controls.Add(Me.lblStop)
        Me.pnlActivetime.Controls.Add(Me.lblStart)
        Me.pnlActivetime.Controls.Add(Me.ckbUseActivetime)
        Me.pnlActivetime.Controls.Add(Me.lblActivetime3)
        Me.pnlActivetime.Controls.Add(Me.lblOff3)
        Me.pnlActivetime.Controls.Add(Me.lblOn3)
        Me.pnlActivetime.Controls.Add(Me.ckbSo)
        Me.pnlActivetime.Controls.Add(Me.ckbSa)
        Me.pnlActivetime.Location = New System.Drawing.Point(0, 0)
        Me.pnlActivetime.Name = "pnlActivetime"
        Me.pnlActivetime.Size = New System.Drawing.Size(400, 264)
        Me.pnlActivetime.TabIndex = 43
        '
        'uCtrlRelais
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Controls.Add(Me.pnlActivetime)
        Me.Controls.Add(Me.pnlOn)
        Me.Controls.Add(Me.pnlOff)
        Me.Location = New System.Drawing.Point(176, 24)
        Me.Name = "uCtrlRelais"
        Me.Size = New System.Drawing.Size(400, 264)
        Me.pnlOff.ResumeLayout(False)
        Me.pnlOff.PerformLayout()
        Me.pnlOn.ResumeLayout(False)
        Me.pnlOn.PerformLayout()
        Me.pnlActivetime.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserDetails
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Benutzerkonten (Administrator)")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Geräte einfügen, entfernen")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$HW4 Option")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Online Monitoring")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$OPC")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Geräte Konfiguration")
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Justieren")
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Alarmbestätigung")
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Log- dateien lesen")
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Log- dateien löschen")
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$HW4 Beenden")
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lvFields = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.LblUserN = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cbActiveDirLogin = New System.Windows.Forms.CheckBox()
        Me.TxBPW2 = New System.Windows.Forms.TextBox()
        Me.lblAd = New System.Windows.Forms.Label()
        Me.LblPW2 = New System.Windows.Forms.Label()
        Me.TxBPWtime = New System.Windows.Forms.TextBox()
        Me.TxBPW1 = New System.Windows.Forms.TextBox()
        Me.LblPW1 = New System.Windows.Forms.Label()
        Me.TxBUserT = New System.Windows.Forms.TextBox()
        Me.TxBUserN = New System.Windows.Forms.TextBox()
        Me.LblPWtime = New System.Windows.Forms.Label()
        Me.LblUserT = New System.Windows.Forms.Label()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnC = New System.Windows.Forms.Button()
        Me.LblPW = New System.Windows.Forms.Label()
        Me.TxBPW = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.lvFields)
        Me.Panel1.Location = New System.Drawing.Point(12, 173)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(346, 281)
        Me.Panel1.TabIndex = 0
        '
        'lvFields
        '
        Me.lvFields.AllowColumnReorder = True
        Me.lvFields.AllowDrop = True
        Me.lvFields.CheckBoxes = True
        Me.lvFields.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lvFields.FullRowSelect = True
        Me.lvFields.GridLines = True
        Me.lvFields.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        ListViewItem1.StateImageIndex = 0
        ListViewItem2.StateImageIndex = 0
        ListViewItem3.StateImageIndex = 0
        ListViewItem4.StateImageIndex = 0
        ListViewItem5.StateImageIndex = 0
        ListViewItem6.StateImageIndex = 0
        ListViewItem7.StateImageIndex = 0
        ListViewItem8.StateImageIndex = 0
        ListViewItem9.StateImageIndex = 0
        ListViewItem10.StateImageIndex = 0
        ListViewItem11.StateImageIndex = 0
        Me.lvFields.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11})
        Me.lvFields.Location = New System.Drawing.Point(0, 0)
        Me.lvFields.MultiSelect = False
        Me.lvFields.Name = "lvFields"
        Me.lvFields.Size = New System.Drawing.Size(346, 281)
        Me.lvFields.TabIndex = 45
        Me.lvFields.UseCompatibleStateImageBehavior = False
        Me.lvFields.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "$Benutzerrechte/Administrator"
        Me.ColumnHeader1.Width = 350
        '
        'LblUserN
        '
        Me.LblUserN.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblUserN.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUserN.Location = New System.Drawing.Point(8, 16)
        Me.LblUserN.Name = "LblUserN"
        Me.LblUserN.Size = New System.Drawing.Size(144, 16)
        Me.LblUserN.TabIndex = 37
        Me.LblUserN.Text = "$Benutzer Name"
        Me.LblUserN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.cbActiveDirLogin)
        Me.Panel2.Controls.Add(Me.TxBPW2)
        Me.Panel2.Controls.Add(Me.lblAd)
        Me.Panel2.Controls.Add(Me.LblPW2)
        Me.Panel2.Controls.Add(Me.TxBPWtime)
        Me.Panel2.Controls.Add(Me.TxBPW1)
        Me.Panel2.Controls.Add(Me.LblPW1)
        Me.Panel2.Controls.Add(Me.TxBUserT)
        Me.Panel2.Controls.Add(Me.TxBUserN)
        Me.Panel2.Controls.Add(Me.LblPWtime)
        Me.Panel2.Controls.Add(Me.LblUserT)
        Me.Panel2.Controls.Add(Me.LblUserN)
        Me.Panel2.Location = New System.Drawing.Point(8, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(350, 163)
        Me.Panel2.TabIndex = 38
        '
        'cbActiveDirLogin
        '
        Me.cbActiveDirLogin.AutoSize = True
        Me.cbActiveDirLogin.Location = New System.Drawing.Point(160, 138)
        Me.cbActiveDirLogin.Name = "cbActiveDirLogin"
        Me.cbActiveDirLogin.Size = New System.Drawing.Size(15, 14)
        Me.cbActiveDirLogin.TabIndex = 48
        Me.cbActiveDirLogin.UseVisualStyleBackColor = True
        '
        'TxBPW2
        '
        Me.TxBPW2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxBPW2.Location = New System.Drawing.Point(160, 112)
        Me.TxBPW2.MaxLength = 32
        Me.TxBPW2.Name = "TxBPW2"
        Me.TxBPW2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxBPW2.Size = New System.Drawing.Size(182, 20)
        Me.TxBPW2.TabIndex = 47
        '
        'lblAd
        '
        Me.lblAd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblAd.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAd.Location = New System.Drawing.Point(8, 136)
        Me.lblAd.Name = "lblAd"
        Me.lblAd.Size = New System.Drawing.Size(144, 16)
        Me.lblAd.TabIndex = 46
        Me.lblAd.Text = "$AD Login"
        Me.lblAd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblPW2
        '
        Me.LblPW2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblPW2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPW2.Location = New System.Drawing.Point(8, 112)
        Me.LblPW2.Name = "LblPW2"
        Me.LblPW2.Size = New System.Drawing.Size(144, 16)
        Me.LblPW2.TabIndex = 46
        Me.LblPW2.Text = "$Passwort"
        Me.LblPW2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxBPWtime
        '
        Me.TxBPWtime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxBPWtime.Location = New System.Drawing.Point(160, 64)
        Me.TxBPWtime.Name = "TxBPWtime"
        Me.TxBPWtime.Size = New System.Drawing.Size(182, 20)
        Me.TxBPWtime.TabIndex = 45
        '
        'TxBPW1
        '
        Me.TxBPW1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxBPW1.Location = New System.Drawing.Point(160, 88)
        Me.TxBPW1.MaxLength = 32
        Me.TxBPW1.Name = "TxBPW1"
        Me.TxBPW1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxBPW1.Size = New System.Drawing.Size(182, 20)
        Me.TxBPW1.TabIndex = 44
        '
        'LblPW1
        '
        Me.LblPW1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblPW1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPW1.Location = New System.Drawing.Point(8, 88)
        Me.LblPW1.Name = "LblPW1"
        Me.LblPW1.Size = New System.Drawing.Size(144, 16)
        Me.LblPW1.TabIndex = 43
        Me.LblPW1.Text = "$Passwort"
        Me.LblPW1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxBUserT
        '
        Me.TxBUserT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxBUserT.Location = New System.Drawing.Point(160, 40)
        Me.TxBUserT.Name = "TxBUserT"
        Me.TxBUserT.Size = New System.Drawing.Size(182, 20)
        Me.TxBUserT.TabIndex = 42
        '
        'TxBUserN
        '
        Me.TxBUserN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxBUserN.Location = New System.Drawing.Point(160, 16)
        Me.TxBUserN.MaxLength = 15
        Me.TxBUserN.Name = "TxBUserN"
        Me.TxBUserN.Size = New System.Drawing.Size(181, 20)
        Me.TxBUserN.TabIndex = 41
        Me.TxBUserN.Text = "Max Mustermann"
        '
        'LblPWtime
        '
        Me.LblPWtime.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblPWtime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPWtime.Location = New System.Drawing.Point(8, 64)
        Me.LblPWtime.Name = "LblPWtime"
        Me.LblPWtime.Size = New System.Drawing.Size(144, 16)
        Me.LblPWtime.TabIndex = 39
        Me.LblPWtime.Text = "$Passwort gültig bis:"
        Me.LblPWtime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblUserT
        '
        Me.LblUserT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblUserT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUserT.Location = New System.Drawing.Point(8, 40)
        Me.LblUserT.Name = "LblUserT"
        Me.LblUserT.Size = New System.Drawing.Size(144, 16)
        Me.LblUserT.TabIndex = 38
        Me.LblUserT.Text = "$BenutzerText"
        Me.LblUserT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnOK
        '
        Me.BtnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnOK.Location = New System.Drawing.Point(81, 460)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(96, 23)
        Me.BtnOK.TabIndex = 40
        Me.BtnOK.Text = "$Übernehmen"
        '
        'BtnC
        '
        Me.BtnC.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnC.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnC.Location = New System.Drawing.Point(185, 460)
        Me.BtnC.Name = "BtnC"
        Me.BtnC.Size = New System.Drawing.Size(75, 23)
        Me.BtnC.TabIndex = 41
        Me.BtnC.Text = "$abbrechen"
        '
        'LblPW
        '
        Me.LblPW.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblPW.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPW.Location = New System.Drawing.Point(8, 8)
        Me.LblPW.Name = "LblPW"
        Me.LblPW.Size = New System.Drawing.Size(144, 16)
        Me.LblPW.TabIndex = 47
        Me.LblPW.Text = "$Passwort"
        Me.LblPW.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxBPW
        '
        Me.TxBPW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxBPW.Location = New System.Drawing.Point(160, 8)
        Me.TxBPW.MaxLength = 32
        Me.TxBPW.Name = "TxBPW"
        Me.TxBPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxBPW.Size = New System.Drawing.Size(182, 20)
        Me.TxBPW.TabIndex = 48
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.LblPW)
        Me.Panel3.Controls.Add(Me.TxBPW)
        Me.Panel3.Location = New System.Drawing.Point(8, 8)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(350, 40)
        Me.Panel3.TabIndex = 49
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 489)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(370, 16)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 50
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
        'frmUserDetails
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(370, 505)
        Me.ControlBox = False
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.BtnC)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(386, 600)
        Me.MinimumSize = New System.Drawing.Size(200, 200)
        Me.Name = "frmUserDetails"
        Me.ShowInTaskbar = False
        Me.Text = "frmUserDetails"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lvFields As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LblUserN As System.Windows.Forms.Label
    Friend WithEvents TxBPW2 As System.Windows.Forms.TextBox
    Friend WithEvents LblPW2 As System.Windows.Forms.Label
    Friend WithEvents TxBPWtime As System.Windows.Forms.TextBox
    Friend WithEvents TxBPW1 As System.Windows.Forms.TextBox
    Friend WithEvents LblPW1 As System.Windows.Forms.Label
    Friend WithEvents TxBUserT As System.Windows.Forms.TextBox
    Friend WithEvents TxBUserN As System.Windows.Forms.TextBox
    Friend WithEvents LblPWtime As System.Windows.Forms.Label
    Friend WithEvents LblUserT As System.Windows.Forms.Label
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents LblPW As System.Windows.Forms.Label
    Friend WithEvents TxBPW As System.Windows.Forms.TextBox
    Friend WithEvents BtnC As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents cbActiveDirLogin As System.Windows.Forms.CheckBox
    Friend WithEvents lblAd As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uCtrlAutoDownload
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.gbAutoDownload = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbMailReceivers = New System.Windows.Forms.TextBox()
        Me.cbSendPDF = New System.Windows.Forms.CheckBox()
        Me.cbCreatePDF = New System.Windows.Forms.CheckBox()
        Me.lblCreatePDF = New System.Windows.Forms.Label()
        Me.cbIndexer = New System.Windows.Forms.ComboBox()
        Me.cbExtension = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.lblExampleName = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbDeviceText = New System.Windows.Forms.ComboBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.btnSelectPath = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbInterval = New System.Windows.Forms.ComboBox()
        Me.lblADLDelete1 = New System.Windows.Forms.Label()
        Me.lblADLStatus2 = New System.Windows.Forms.Label()
        Me.lblADLStatus1 = New System.Windows.Forms.Label()
        Me.lblADLIntervall1 = New System.Windows.Forms.Label()
        Me.lblADLPath1 = New System.Windows.Forms.Label()
        Me.lblADLNext1 = New System.Windows.Forms.Label()
        Me.lblADLLast1 = New System.Windows.Forms.Label()
        Me.lblADLNext2 = New System.Windows.Forms.Label()
        Me.lblADLLast2 = New System.Windows.Forms.Label()
        Me.btnAutoDownload = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbAutoDownload.SuspendLayout
        Me.SuspendLayout
        '
        'gbAutoDownload
        '
        Me.gbAutoDownload.Controls.Add(Me.Label9)
        Me.gbAutoDownload.Controls.Add(Me.tbMailReceivers)
        Me.gbAutoDownload.Controls.Add(Me.cbSendPDF)
        Me.gbAutoDownload.Controls.Add(Me.cbCreatePDF)
        Me.gbAutoDownload.Controls.Add(Me.lblCreatePDF)
        Me.gbAutoDownload.Controls.Add(Me.cbIndexer)
        Me.gbAutoDownload.Controls.Add(Me.cbExtension)
        Me.gbAutoDownload.Controls.Add(Me.Label6)
        Me.gbAutoDownload.Controls.Add(Me.CheckBox1)
        Me.gbAutoDownload.Controls.Add(Me.lblExampleName)
        Me.gbAutoDownload.Controls.Add(Me.Label5)
        Me.gbAutoDownload.Controls.Add(Me.cbDeviceText)
        Me.gbAutoDownload.Controls.Add(Me.txtName)
        Me.gbAutoDownload.Controls.Add(Me.Label7)
        Me.gbAutoDownload.Controls.Add(Me.Label8)
        Me.gbAutoDownload.Controls.Add(Me.txtPath)
        Me.gbAutoDownload.Controls.Add(Me.btnSelectPath)
        Me.gbAutoDownload.Controls.Add(Me.Label1)
        Me.gbAutoDownload.Controls.Add(Me.cbInterval)
        Me.gbAutoDownload.Controls.Add(Me.lblADLDelete1)
        Me.gbAutoDownload.Controls.Add(Me.lblADLStatus2)
        Me.gbAutoDownload.Controls.Add(Me.lblADLStatus1)
        Me.gbAutoDownload.Controls.Add(Me.lblADLIntervall1)
        Me.gbAutoDownload.Controls.Add(Me.lblADLPath1)
        Me.gbAutoDownload.Controls.Add(Me.lblADLNext1)
        Me.gbAutoDownload.Controls.Add(Me.lblADLLast1)
        Me.gbAutoDownload.Controls.Add(Me.lblADLNext2)
        Me.gbAutoDownload.Controls.Add(Me.lblADLLast2)
        Me.gbAutoDownload.Controls.Add(Me.btnAutoDownload)
        Me.gbAutoDownload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbAutoDownload.Location = New System.Drawing.Point(0, 0)
        Me.gbAutoDownload.Margin = New System.Windows.Forms.Padding(4)
        Me.gbAutoDownload.Name = "gbAutoDownload"
        Me.gbAutoDownload.Padding = New System.Windows.Forms.Padding(4)
        Me.gbAutoDownload.Size = New System.Drawing.Size(822, 330)
        Me.gbAutoDownload.TabIndex = 125
        Me.gbAutoDownload.TabStop = false
        Me.gbAutoDownload.Tag = "1"
        Me.gbAutoDownload.Text = "$Compact Flash Karte automatisch auslesen"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(341, 191)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(123, 35)
        Me.Label9.TabIndex = 156
        Me.Label9.Tag = "103"
        Me.Label9.Text = "$Empfänger"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbMailReceivers
        '
        Me.tbMailReceivers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tbMailReceivers.Enabled = false
        Me.tbMailReceivers.Location = New System.Drawing.Point(470, 197)
        Me.tbMailReceivers.Multiline = true
        Me.tbMailReceivers.Name = "tbMailReceivers"
        Me.tbMailReceivers.Size = New System.Drawing.Size(252, 21)
        Me.tbMailReceivers.TabIndex = 155
        '
        'cbSendPDF
        '
        Me.cbSendPDF.AutoSize = true
        Me.cbSendPDF.Enabled = false
        Me.cbSendPDF.Location = New System.Drawing.Point(188, 210)
        Me.cbSendPDF.Name = "cbSendPDF"
        Me.cbSendPDF.Size = New System.Drawing.Size(126, 20)
        Me.cbSendPDF.TabIndex = 153
        Me.cbSendPDF.Tag = "102"
        Me.cbSendPDF.Text = "$per Mail senden"
        Me.cbSendPDF.UseVisualStyleBackColor = true
        '
        'cbCreatePDF
        '
        Me.cbCreatePDF.AutoSize = true
        Me.cbCreatePDF.Location = New System.Drawing.Point(188, 190)
        Me.cbCreatePDF.Name = "cbCreatePDF"
        Me.cbCreatePDF.Size = New System.Drawing.Size(158, 20)
        Me.cbCreatePDF.TabIndex = 154
        Me.cbCreatePDF.Tag = "101"
        Me.cbCreatePDF.Text = "$automatisch erstellen"
        Me.cbCreatePDF.UseVisualStyleBackColor = true
        '
        'lblCreatePDF
        '
        Me.lblCreatePDF.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.lblCreatePDF.Location = New System.Drawing.Point(15, 192)
        Me.lblCreatePDF.Name = "lblCreatePDF"
        Me.lblCreatePDF.Size = New System.Drawing.Size(157, 20)
        Me.lblCreatePDF.TabIndex = 152
        Me.lblCreatePDF.Tag = "100"
        Me.lblCreatePDF.Text = "$PDF"
        Me.lblCreatePDF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbIndexer
        '
        Me.cbIndexer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIndexer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!)
        Me.cbIndexer.FormattingEnabled = true
        Me.cbIndexer.Items.AddRange(New Object() {"$[keine Nummerierung]", "$Laufnummer", "$Zeit Code (Minute)", "$Zeit Code (Tag)", "$Zeit Code (Woche)", "$Zeit Code (Monat)"})
        Me.cbIndexer.Location = New System.Drawing.Point(523, 140)
        Me.cbIndexer.Name = "cbIndexer"
        Me.cbIndexer.Size = New System.Drawing.Size(146, 23)
        Me.cbIndexer.TabIndex = 143
        '
        'cbExtension
        '
        Me.cbExtension.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExtension.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!)
        Me.cbExtension.FormattingEnabled = true
        Me.cbExtension.Items.AddRange(New Object() {".xls", ".log"})
        Me.cbExtension.Location = New System.Drawing.Point(676, 140)
        Me.cbExtension.Name = "cbExtension"
        Me.cbExtension.Size = New System.Drawing.Size(56, 23)
        Me.cbExtension.TabIndex = 150
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 16!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(664, 140)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 26)
        Me.Label6.TabIndex = 151
        Me.Label6.Text = "."
        '
        'CheckBox1
        '
        Me.CheckBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.CheckBox1.Location = New System.Drawing.Point(186, 115)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.CheckBox1.Size = New System.Drawing.Size(546, 20)
        Me.CheckBox1.TabIndex = 148
        Me.CheckBox1.Tag = "6"
        Me.CheckBox1.Text = "$löschen"
        Me.CheckBox1.UseVisualStyleBackColor = false
        '
        'lblExampleName
        '
        Me.lblExampleName.AutoSize = true
        Me.lblExampleName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic)
        Me.lblExampleName.Location = New System.Drawing.Point(186, 167)
        Me.lblExampleName.Name = "lblExampleName"
        Me.lblExampleName.Size = New System.Drawing.Size(167, 16)
        Me.lblExampleName.TabIndex = 147
        Me.lblExampleName.Text = "$Name_Probe_201003.log"
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 167)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 16)
        Me.Label5.TabIndex = 146
        Me.Label5.Tag = "8"
        Me.Label5.Text = "$Beispiel"
        '
        'cbDeviceText
        '
        Me.cbDeviceText.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDeviceText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!)
        Me.cbDeviceText.FormattingEnabled = true
        Me.cbDeviceText.Items.AddRange(New Object() {"$[unbenutzt]", "$Fühler Beschreibung", "$Fühler Serienummer", "$Fühlernummer", "$Orginal Dateiname"})
        Me.cbDeviceText.Location = New System.Drawing.Point(303, 140)
        Me.cbDeviceText.Name = "cbDeviceText"
        Me.cbDeviceText.Size = New System.Drawing.Size(209, 23)
        Me.cbDeviceText.TabIndex = 142
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(186, 140)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(105, 22)
        Me.txtName.TabIndex = 141
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14!)
        Me.Label7.Location = New System.Drawing.Point(508, 139)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 24)
        Me.Label7.TabIndex = 144
        Me.Label7.Text = "_"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14!)
        Me.Label8.Location = New System.Drawing.Point(288, 139)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 24)
        Me.Label8.TabIndex = 145
        Me.Label8.Text = "_"
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(186, 87)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(516, 22)
        Me.txtPath.TabIndex = 139
        '
        'btnSelectPath
        '
        Me.btnSelectPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnSelectPath.Location = New System.Drawing.Point(706, 87)
        Me.btnSelectPath.Name = "btnSelectPath"
        Me.btnSelectPath.Size = New System.Drawing.Size(26, 22)
        Me.btnSelectPath.TabIndex = 140
        Me.btnSelectPath.Text = "..."
        Me.btnSelectPath.UseVisualStyleBackColor = true
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.Label1.Location = New System.Drawing.Point(14, 143)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 20)
        Me.Label1.TabIndex = 138
        Me.Label1.Tag = "7"
        Me.Label1.Text = "$Dateiname"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbInterval
        '
        Me.cbInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!)
        Me.cbInterval.FormattingEnabled = true
        Me.cbInterval.Items.AddRange(New Object() {"$Jeden Tag", "$Jede Woche", "$Jeden Monat"})
        Me.cbInterval.Location = New System.Drawing.Point(186, 61)
        Me.cbInterval.Margin = New System.Windows.Forms.Padding(4)
        Me.cbInterval.Name = "cbInterval"
        Me.cbInterval.Size = New System.Drawing.Size(546, 23)
        Me.cbInterval.TabIndex = 134
        '
        'lblADLDelete1
        '
        Me.lblADLDelete1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.lblADLDelete1.Location = New System.Drawing.Point(14, 115)
        Me.lblADLDelete1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblADLDelete1.Name = "lblADLDelete1"
        Me.lblADLDelete1.Size = New System.Drawing.Size(158, 20)
        Me.lblADLDelete1.TabIndex = 132
        Me.lblADLDelete1.Tag = "5"
        Me.lblADLDelete1.Text = "$Datei"
        Me.lblADLDelete1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblADLStatus2
        '
        Me.lblADLStatus2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.lblADLStatus2.Location = New System.Drawing.Point(184, 36)
        Me.lblADLStatus2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblADLStatus2.Name = "lblADLStatus2"
        Me.lblADLStatus2.Size = New System.Drawing.Size(548, 20)
        Me.lblADLStatus2.TabIndex = 129
        Me.lblADLStatus2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblADLStatus1
        '
        Me.lblADLStatus1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.lblADLStatus1.Location = New System.Drawing.Point(14, 36)
        Me.lblADLStatus1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblADLStatus1.Name = "lblADLStatus1"
        Me.lblADLStatus1.Size = New System.Drawing.Size(158, 20)
        Me.lblADLStatus1.TabIndex = 128
        Me.lblADLStatus1.Tag = "2"
        Me.lblADLStatus1.Text = "$Status"
        Me.lblADLStatus1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblADLIntervall1
        '
        Me.lblADLIntervall1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.lblADLIntervall1.Location = New System.Drawing.Point(14, 62)
        Me.lblADLIntervall1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblADLIntervall1.Name = "lblADLIntervall1"
        Me.lblADLIntervall1.Size = New System.Drawing.Size(158, 20)
        Me.lblADLIntervall1.TabIndex = 127
        Me.lblADLIntervall1.Tag = "3"
        Me.lblADLIntervall1.Text = "$Intervall"
        Me.lblADLIntervall1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblADLPath1
        '
        Me.lblADLPath1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.lblADLPath1.Location = New System.Drawing.Point(14, 89)
        Me.lblADLPath1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblADLPath1.Name = "lblADLPath1"
        Me.lblADLPath1.Size = New System.Drawing.Size(158, 20)
        Me.lblADLPath1.TabIndex = 126
        Me.lblADLPath1.Tag = "4"
        Me.lblADLPath1.Text = "$Pfad"
        Me.lblADLPath1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblADLNext1
        '
        Me.lblADLNext1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.lblADLNext1.Location = New System.Drawing.Point(14, 260)
        Me.lblADLNext1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblADLNext1.Name = "lblADLNext1"
        Me.lblADLNext1.Size = New System.Drawing.Size(158, 20)
        Me.lblADLNext1.TabIndex = 119
        Me.lblADLNext1.Tag = "11"
        Me.lblADLNext1.Text = "$nächster Download"
        Me.lblADLNext1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblADLLast1
        '
        Me.lblADLLast1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.lblADLLast1.Location = New System.Drawing.Point(14, 232)
        Me.lblADLLast1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblADLLast1.Name = "lblADLLast1"
        Me.lblADLLast1.Size = New System.Drawing.Size(158, 20)
        Me.lblADLLast1.TabIndex = 116
        Me.lblADLLast1.Tag = "10"
        Me.lblADLLast1.Text = "$letzter Download"
        Me.lblADLLast1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblADLNext2
        '
        Me.lblADLNext2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.lblADLNext2.Location = New System.Drawing.Point(184, 260)
        Me.lblADLNext2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblADLNext2.Name = "lblADLNext2"
        Me.lblADLNext2.Size = New System.Drawing.Size(548, 20)
        Me.lblADLNext2.TabIndex = 120
        Me.lblADLNext2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblADLLast2
        '
        Me.lblADLLast2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.lblADLLast2.Location = New System.Drawing.Point(184, 232)
        Me.lblADLLast2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblADLLast2.Name = "lblADLLast2"
        Me.lblADLLast2.Size = New System.Drawing.Size(548, 20)
        Me.lblADLLast2.TabIndex = 118
        Me.lblADLLast2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAutoDownload
        '
        Me.btnAutoDownload.Location = New System.Drawing.Point(14, 284)
        Me.btnAutoDownload.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAutoDownload.Name = "btnAutoDownload"
        Me.btnAutoDownload.Size = New System.Drawing.Size(158, 28)
        Me.btnAutoDownload.TabIndex = 121
        Me.btnAutoDownload.Text = "$Beenden"
        '
        'uCtrlAutoDownload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbAutoDownload)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "uCtrlAutoDownload"
        Me.Size = New System.Drawing.Size(822, 330)
        Me.gbAutoDownload.ResumeLayout(false)
        Me.gbAutoDownload.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents gbAutoDownload As System.Windows.Forms.GroupBox
    Friend WithEvents lblADLDelete1 As System.Windows.Forms.Label
    Friend WithEvents lblADLStatus2 As System.Windows.Forms.Label
    Friend WithEvents lblADLStatus1 As System.Windows.Forms.Label
    Friend WithEvents lblADLIntervall1 As System.Windows.Forms.Label
    Friend WithEvents lblADLPath1 As System.Windows.Forms.Label
    Friend WithEvents lblADLNext1 As System.Windows.Forms.Label
    Friend WithEvents lblADLLast1 As System.Windows.Forms.Label
    Friend WithEvents lblADLNext2 As System.Windows.Forms.Label
    Friend WithEvents lblADLLast2 As System.Windows.Forms.Label
    Friend WithEvents btnAutoDownload As System.Windows.Forms.Button
    Friend WithEvents cbInterval As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectPath As System.Windows.Forms.Button
    Friend WithEvents cbIndexer As System.Windows.Forms.ComboBox
    Friend WithEvents cbDeviceText As System.Windows.Forms.ComboBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblExampleName As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbExtension As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbMailReceivers As System.Windows.Forms.TextBox
    Friend WithEvents cbSendPDF As System.Windows.Forms.CheckBox
    Friend WithEvents cbCreatePDF As System.Windows.Forms.CheckBox
    Friend WithEvents lblCreatePDF As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlarmDetails
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("$Alarm", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("$Gerät", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("$Fühler", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"$Alarm"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Bescheibung")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Status")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Level")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Quittiert")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Start")
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Stop")
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Dauer")
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"$Gerät"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Gerät")
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Bescheibung")
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Adresse")
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Serienummer")
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"$Fühler"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Nummer")
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Beschreibung")
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Serienummer")
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Messwert")
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Alarmschwelle")
        Dim ListViewItem22 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Min")
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("$Max")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlarmDetails))
        Me.txtAlarmCancel = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblAlarmStart = New System.Windows.Forms.Label()
        Me.lblAlarmStatus = New System.Windows.Forms.Label()
        Me.lblCancelDate = New System.Windows.Forms.Label()
        Me.lblDevice = New System.Windows.Forms.Label()
        Me.lblSerialNumber = New System.Windows.Forms.Label()
        Me.lblTxtAlarmDesc = New System.Windows.Forms.Label()
        Me.lblAlarmDesc = New System.Windows.Forms.Label()
        Me.lblTxtAlarmCancel = New System.Windows.Forms.Label()
        Me.lblCancelName = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.txtConfimText = New System.Windows.Forms.TextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'txtAlarmCancel
        '
        Me.txtAlarmCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAlarmCancel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAlarmCancel.ForeColor = System.Drawing.Color.Gray
        Me.txtAlarmCancel.Location = New System.Drawing.Point(16, 521)
        Me.txtAlarmCancel.MaxLength = 1000
        Me.txtAlarmCancel.Multiline = True
        Me.txtAlarmCancel.Name = "txtAlarmCancel"
        Me.txtAlarmCancel.Size = New System.Drawing.Size(365, 31)
        Me.txtAlarmCancel.TabIndex = 0
        Me.txtAlarmCancel.Text = "$hier Quittierungstext eingeben..."
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(16, 558)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(124, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "$Quittieren"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(257, 558)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(124, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "$Abbrechen"
        '
        'lblAlarmStart
        '
        Me.lblAlarmStart.Location = New System.Drawing.Point(16, 16)
        Me.lblAlarmStart.Name = "lblAlarmStart"
        Me.lblAlarmStart.Size = New System.Drawing.Size(344, 18)
        Me.lblAlarmStart.TabIndex = 3
        Me.lblAlarmStart.Text = "$Alarm aufgetreten am:"
        '
        'lblAlarmStatus
        '
        Me.lblAlarmStatus.Location = New System.Drawing.Point(16, 32)
        Me.lblAlarmStatus.Name = "lblAlarmStatus"
        Me.lblAlarmStatus.Size = New System.Drawing.Size(344, 18)
        Me.lblAlarmStatus.TabIndex = 4
        Me.lblAlarmStatus.Text = "$Alarm Status:"
        '
        'lblCancelDate
        '
        Me.lblCancelDate.Location = New System.Drawing.Point(16, 296)
        Me.lblCancelDate.Name = "lblCancelDate"
        Me.lblCancelDate.Size = New System.Drawing.Size(336, 18)
        Me.lblCancelDate.TabIndex = 5
        Me.lblCancelDate.Text = "$Alarm Quittiert am:"
        '
        'lblDevice
        '
        Me.lblDevice.Location = New System.Drawing.Point(16, 64)
        Me.lblDevice.Name = "lblDevice"
        Me.lblDevice.Size = New System.Drawing.Size(344, 18)
        Me.lblDevice.TabIndex = 6
        Me.lblDevice.Text = "$Gerät"
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.Location = New System.Drawing.Point(16, 80)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(344, 18)
        Me.lblSerialNumber.TabIndex = 7
        Me.lblSerialNumber.Text = "$Serienummer"
        '
        'lblTxtAlarmDesc
        '
        Me.lblTxtAlarmDesc.Location = New System.Drawing.Point(16, 96)
        Me.lblTxtAlarmDesc.Name = "lblTxtAlarmDesc"
        Me.lblTxtAlarmDesc.Size = New System.Drawing.Size(344, 18)
        Me.lblTxtAlarmDesc.TabIndex = 8
        Me.lblTxtAlarmDesc.Text = "$Alarmbeschreibung"
        '
        'lblAlarmDesc
        '
        Me.lblAlarmDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmDesc.Location = New System.Drawing.Point(16, 112)
        Me.lblAlarmDesc.Name = "lblAlarmDesc"
        Me.lblAlarmDesc.Size = New System.Drawing.Size(344, 72)
        Me.lblAlarmDesc.TabIndex = 9
        Me.lblAlarmDesc.Text = "blablablablabla"
        '
        'lblTxtAlarmCancel
        '
        Me.lblTxtAlarmCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTxtAlarmCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTxtAlarmCancel.Location = New System.Drawing.Point(16, 534)
        Me.lblTxtAlarmCancel.Name = "lblTxtAlarmCancel"
        Me.lblTxtAlarmCancel.Size = New System.Drawing.Size(365, 18)
        Me.lblTxtAlarmCancel.TabIndex = 10
        Me.lblTxtAlarmCancel.Text = "$Quittierungstext"
        Me.lblTxtAlarmCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCancelName
        '
        Me.lblCancelName.Location = New System.Drawing.Point(16, 280)
        Me.lblCancelName.Name = "lblCancelName"
        Me.lblCancelName.Size = New System.Drawing.Size(336, 18)
        Me.lblCancelName.TabIndex = 11
        Me.lblCancelName.Text = "$Alarm Quittiert von:"
        '
        'ListView1
        '
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.FullRowSelect = True
        ListViewGroup1.Header = "$Alarm"
        ListViewGroup1.Name = "Alarm_Info"
        ListViewGroup2.Header = "$Gerät"
        ListViewGroup2.Name = "Device_Info"
        ListViewGroup3.Header = "$Fühler"
        ListViewGroup3.Name = "Probe_Info"
        Me.ListView1.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3})
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem3.Checked = True
        ListViewItem3.StateImageIndex = 1
        ListViewItem4.Checked = True
        ListViewItem4.StateImageIndex = 5
        Me.ListView1.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19, ListViewItem20, ListViewItem21, ListViewItem22, ListViewItem23})
        Me.ListView1.LabelWrap = False
        Me.ListView1.Location = New System.Drawing.Point(16, 16)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Scrollable = False
        Me.ListView1.ShowGroups = False
        Me.ListView1.ShowItemToolTips = True
        Me.ListView1.Size = New System.Drawing.Size(365, 397)
        Me.ListView1.StateImageList = Me.ImageList1
        Me.ListView1.TabIndex = 13
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 126
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Width = 233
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
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "Level_uncolored.ico")
        Me.ImageList1.Images.SetKeyName(8, "alarm_uncolored.ico")
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnPrint.Location = New System.Drawing.Point(146, 558)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(105, 23)
        Me.btnPrint.TabIndex = 14
        Me.btnPrint.Text = "$Drucken"
        '
        'txtConfimText
        '
        Me.txtConfimText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtConfimText.BackColor = System.Drawing.SystemColors.Window
        Me.txtConfimText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfimText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtConfimText.Location = New System.Drawing.Point(16, 422)
        Me.txtConfimText.MaxLength = 1000
        Me.txtConfimText.Multiline = True
        Me.txtConfimText.Name = "txtConfimText"
        Me.txtConfimText.ReadOnly = True
        Me.txtConfimText.Size = New System.Drawing.Size(365, 93)
        Me.txtConfimText.TabIndex = 15
        Me.txtConfimText.Text = "$Quittierungstext"
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.BackColor = System.Drawing.Color.Ivory
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(15, 413)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(367, 106)
        Me.ListBox1.TabIndex = 16
        Me.ListBox1.Visible = False
        '
        'frmAlarmDetails
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(399, 588)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.txtConfimText)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.lblCancelName)
        Me.Controls.Add(Me.lblAlarmDesc)
        Me.Controls.Add(Me.lblTxtAlarmDesc)
        Me.Controls.Add(Me.lblSerialNumber)
        Me.Controls.Add(Me.lblDevice)
        Me.Controls.Add(Me.lblCancelDate)
        Me.Controls.Add(Me.lblAlarmStatus)
        Me.Controls.Add(Me.lblAlarmStart)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtAlarmCancel)
        Me.Controls.Add(Me.lblTxtAlarmCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Location = New System.Drawing.Point(100, 100)
        Me.MaximizeBox = False
        Me.Name = "frmAlarmDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "$Alarm Quittieren"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtAlarmCancel As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblAlarmStart As System.Windows.Forms.Label
    Friend WithEvents lblAlarmStatus As System.Windows.Forms.Label
    Friend WithEvents lblCancelDate As System.Windows.Forms.Label
    Friend WithEvents lblDevice As System.Windows.Forms.Label
    Friend WithEvents lblSerialNumber As System.Windows.Forms.Label
    Friend WithEvents lblTxtAlarmDesc As System.Windows.Forms.Label
    Friend WithEvents lblAlarmDesc As System.Windows.Forms.Label
    Friend WithEvents lblTxtAlarmCancel As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents txtConfimText As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents lblCancelName As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateReport
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.rbSingleMode = New System.Windows.Forms.RadioButton()
        Me.rbCombinedMode = New System.Windows.Forms.RadioButton()
        Me.lblCombinedInfo = New System.Windows.Forms.Label()
        Me.lblSingleInfo = New System.Windows.Forms.Label()
        Me.btCreate = New System.Windows.Forms.Button()
        Me.tbLowLimit = New System.Windows.Forms.TextBox()
        Me.LimitSettingBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.tbHighLimit = New System.Windows.Forms.TextBox()
        Me.cbHighLimitActive = New System.Windows.Forms.CheckBox()
        Me.cbLowLimitActive = New System.Windows.Forms.CheckBox()
        Me.lblLowLimitTitle = New System.Windows.Forms.Label()
        Me.lblHighLimitTitle = New System.Windows.Forms.Label()
        Me.rbUseFullScale = New System.Windows.Forms.RadioButton()
        Me.rbUseChartScale = New System.Windows.Forms.RadioButton()
        Me.pnlScale = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlLimits = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.clbValueNames = New System.Windows.Forms.CheckedListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblAlarmSch = New System.Windows.Forms.Label()
        Me.pnlMode = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbSavePath = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbShowLegend = New System.Windows.Forms.CheckBox()
        Me.pnlOptions = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbDocTitle = New System.Windows.Forms.TextBox()
        Me.lblDocTitle = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbLogoPath = New System.Windows.Forms.TextBox()
        Me.cbCustomLogo = New System.Windows.Forms.CheckBox()
        Me.cbShowLabels = New System.Windows.Forms.CheckBox()
        Me.cbShowRoller = New System.Windows.Forms.CheckBox()
        Me.pnlSave = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbOpen = New System.Windows.Forms.CheckBox()
        Me.lblMail1 = New System.Windows.Forms.Label()
        Me.cbSendMail = New System.Windows.Forms.CheckBox()
        Me.lblMail2 = New System.Windows.Forms.Label()
        Me.lblMail3 = New System.Windows.Forms.Label()
        Me.lblMail5 = New System.Windows.Forms.Label()
        Me.lblMail4 = New System.Windows.Forms.Label()
        Me.tbMail1 = New System.Windows.Forms.TextBox()
        Me.tbMail2 = New System.Windows.Forms.TextBox()
        Me.tbMail3 = New System.Windows.Forms.TextBox()
        Me.tbMail4 = New System.Windows.Forms.TextBox()
        Me.tbMail5 = New System.Windows.Forms.TextBox()
        Me.tblTemplate = New System.Windows.Forms.TableLayoutPanel()
        Me.btSaveSettings = New System.Windows.Forms.Button()
        Me.btLoadSettings = New System.Windows.Forms.Button()
        CType(Me.LimitSettingBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlScale.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.pnlLimits.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.pnlMode.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.pnlOptions.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.pnlSave.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tblTemplate.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbSingleMode
        '
        Me.rbSingleMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.rbSingleMode.Checked = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.rbSingleMode, 2)
        Me.rbSingleMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbSingleMode.Location = New System.Drawing.Point(3, 28)
        Me.rbSingleMode.Name = "rbSingleMode"
        Me.rbSingleMode.Size = New System.Drawing.Size(378, 18)
        Me.rbSingleMode.TabIndex = 0
        Me.rbSingleMode.TabStop = True
        Me.rbSingleMode.Tag = "3"
        Me.rbSingleMode.Text = "$Single Mode"
        Me.rbSingleMode.UseVisualStyleBackColor = False
        '
        'rbCombinedMode
        '
        Me.rbCombinedMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TableLayoutPanel3.SetColumnSpan(Me.rbCombinedMode, 2)
        Me.rbCombinedMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbCombinedMode.Location = New System.Drawing.Point(3, 76)
        Me.rbCombinedMode.Name = "rbCombinedMode"
        Me.rbCombinedMode.Size = New System.Drawing.Size(378, 18)
        Me.rbCombinedMode.TabIndex = 0
        Me.rbCombinedMode.Tag = "5"
        Me.rbCombinedMode.Text = "$Combined Mode"
        Me.rbCombinedMode.UseVisualStyleBackColor = False
        '
        'lblCombinedInfo
        '
        Me.lblCombinedInfo.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lblCombinedInfo, 2)
        Me.lblCombinedInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCombinedInfo.Location = New System.Drawing.Point(20, 97)
        Me.lblCombinedInfo.Margin = New System.Windows.Forms.Padding(20, 0, 3, 0)
        Me.lblCombinedInfo.Name = "lblCombinedInfo"
        Me.lblCombinedInfo.Size = New System.Drawing.Size(361, 24)
        Me.lblCombinedInfo.TabIndex = 1
        Me.lblCombinedInfo.Tag = "6"
        Me.lblCombinedInfo.Text = "$Creates a combined report over all open files"
        Me.lblCombinedInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSingleInfo
        '
        Me.lblSingleInfo.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lblSingleInfo, 2)
        Me.lblSingleInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSingleInfo.Location = New System.Drawing.Point(20, 49)
        Me.lblSingleInfo.Margin = New System.Windows.Forms.Padding(20, 0, 3, 0)
        Me.lblSingleInfo.Name = "lblSingleInfo"
        Me.lblSingleInfo.Size = New System.Drawing.Size(361, 24)
        Me.lblSingleInfo.TabIndex = 1
        Me.lblSingleInfo.Tag = "4"
        Me.lblSingleInfo.Text = "$Creates one page per opened logfile"
        Me.lblSingleInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btCreate
        '
        Me.btCreate.Location = New System.Drawing.Point(214, 464)
        Me.btCreate.Name = "btCreate"
        Me.btCreate.Size = New System.Drawing.Size(366, 25)
        Me.btCreate.TabIndex = 2
        Me.btCreate.Tag = "20"
        Me.btCreate.Text = "$Create"
        Me.btCreate.UseVisualStyleBackColor = True
        '
        'tbLowLimit
        '
        Me.tbLowLimit.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbLowLimit.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LimitSettingBindingSource, "LowValue", True))
        Me.tbLowLimit.Location = New System.Drawing.Point(195, 123)
        Me.tbLowLimit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.tbLowLimit.Name = "tbLowLimit"
        Me.tbLowLimit.Size = New System.Drawing.Size(90, 20)
        Me.tbLowLimit.TabIndex = 3
        '
        'LimitSettingBindingSource
        '
        Me.LimitSettingBindingSource.DataSource = GetType(HW4.LimitSetting)
        '
        'tbHighLimit
        '
        Me.tbHighLimit.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbHighLimit.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.LimitSettingBindingSource, "HighValue", True))
        Me.tbHighLimit.Location = New System.Drawing.Point(195, 75)
        Me.tbHighLimit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.tbHighLimit.Name = "tbHighLimit"
        Me.tbHighLimit.Size = New System.Drawing.Size(90, 20)
        Me.tbHighLimit.TabIndex = 3
        '
        'cbHighLimitActive
        '
        Me.cbHighLimitActive.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbHighLimitActive.AutoSize = True
        Me.cbHighLimitActive.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.LimitSettingBindingSource, "HighActive", True))
        Me.cbHighLimitActive.Location = New System.Drawing.Point(291, 76)
        Me.cbHighLimitActive.Name = "cbHighLimitActive"
        Me.cbHighLimitActive.Size = New System.Drawing.Size(90, 18)
        Me.cbHighLimitActive.TabIndex = 4
        Me.cbHighLimitActive.Tag = "13"
        Me.cbHighLimitActive.Text = "$active"
        '
        'cbLowLimitActive
        '
        Me.cbLowLimitActive.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbLowLimitActive.AutoSize = True
        Me.cbLowLimitActive.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.LimitSettingBindingSource, "LowActive", True))
        Me.cbLowLimitActive.Location = New System.Drawing.Point(291, 124)
        Me.cbLowLimitActive.Name = "cbLowLimitActive"
        Me.cbLowLimitActive.Size = New System.Drawing.Size(90, 18)
        Me.cbLowLimitActive.TabIndex = 4
        Me.cbLowLimitActive.Tag = "13"
        Me.cbLowLimitActive.Text = "$active"
        '
        'lblLowLimitTitle
        '
        Me.lblLowLimitTitle.AutoSize = True
        Me.lblLowLimitTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLowLimitTitle.Location = New System.Drawing.Point(195, 97)
        Me.lblLowLimitTitle.Name = "lblLowLimitTitle"
        Me.lblLowLimitTitle.Size = New System.Drawing.Size(90, 24)
        Me.lblLowLimitTitle.TabIndex = 6
        Me.lblLowLimitTitle.Tag = "11"
        Me.lblLowLimitTitle.Text = "$lower"
        Me.lblLowLimitTitle.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblHighLimitTitle
        '
        Me.lblHighLimitTitle.AutoSize = True
        Me.lblHighLimitTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHighLimitTitle.Location = New System.Drawing.Point(195, 49)
        Me.lblHighLimitTitle.Name = "lblHighLimitTitle"
        Me.lblHighLimitTitle.Size = New System.Drawing.Size(90, 24)
        Me.lblHighLimitTitle.TabIndex = 6
        Me.lblHighLimitTitle.Tag = "12"
        Me.lblHighLimitTitle.Text = "$higher"
        Me.lblHighLimitTitle.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'rbUseFullScale
        '
        Me.rbUseFullScale.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.rbUseFullScale.Checked = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.rbUseFullScale, 2)
        Me.rbUseFullScale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbUseFullScale.Location = New System.Drawing.Point(3, 28)
        Me.rbUseFullScale.Name = "rbUseFullScale"
        Me.rbUseFullScale.Size = New System.Drawing.Size(378, 18)
        Me.rbUseFullScale.TabIndex = 0
        Me.rbUseFullScale.TabStop = True
        Me.rbUseFullScale.Tag = "8"
        Me.rbUseFullScale.Text = "$Use all Data"
        Me.rbUseFullScale.UseVisualStyleBackColor = False
        '
        'rbUseChartScale
        '
        Me.rbUseChartScale.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TableLayoutPanel4.SetColumnSpan(Me.rbUseChartScale, 2)
        Me.rbUseChartScale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbUseChartScale.Location = New System.Drawing.Point(3, 52)
        Me.rbUseChartScale.Name = "rbUseChartScale"
        Me.rbUseChartScale.Size = New System.Drawing.Size(378, 18)
        Me.rbUseChartScale.TabIndex = 0
        Me.rbUseChartScale.Tag = "9"
        Me.rbUseChartScale.Text = "$Use visible Data"
        Me.rbUseChartScale.UseVisualStyleBackColor = False
        '
        'pnlScale
        '
        Me.pnlScale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlScale.Controls.Add(Me.TableLayoutPanel4)
        Me.pnlScale.Location = New System.Drawing.Point(12, 180)
        Me.pnlScale.Name = "pnlScale"
        Me.pnlScale.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.pnlScale.Size = New System.Drawing.Size(386, 82)
        Me.pnlScale.TabIndex = 24
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.rbUseChartScale, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.rbUseFullScale, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 2)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(384, 78)
        Me.TableLayoutPanel4.TabIndex = 30
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(378, 25)
        Me.Label3.TabIndex = 23
        Me.Label3.Tag = "7"
        Me.Label3.Text = "$Scale"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlLimits
        '
        Me.pnlLimits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLimits.Controls.Add(Me.TableLayoutPanel5)
        Me.pnlLimits.Location = New System.Drawing.Point(12, 267)
        Me.pnlLimits.Name = "pnlLimits"
        Me.pnlLimits.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.pnlLimits.Size = New System.Drawing.Size(386, 183)
        Me.pnlLimits.TabIndex = 24
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.clbValueNames, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.cbLowLimitActive, 3, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.lblHighLimitTitle, 2, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lblLowLimitTitle, 2, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.Label6, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tbLowLimit, 2, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.cbHighLimitActive, 3, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.tbHighLimit, 2, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.lblAlarmSch, 2, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 2)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 7
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(384, 179)
        Me.TableLayoutPanel5.TabIndex = 30
        '
        'clbValueNames
        '
        Me.TableLayoutPanel5.SetColumnSpan(Me.clbValueNames, 2)
        Me.clbValueNames.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbValueNames.FormattingEnabled = True
        Me.clbValueNames.Location = New System.Drawing.Point(3, 28)
        Me.clbValueNames.Name = "clbValueNames"
        Me.TableLayoutPanel5.SetRowSpan(Me.clbValueNames, 5)
        Me.clbValueNames.Size = New System.Drawing.Size(186, 114)
        Me.clbValueNames.TabIndex = 30
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TableLayoutPanel5.SetColumnSpan(Me.Label6, 4)
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(378, 25)
        Me.Label6.TabIndex = 23
        Me.Label6.Tag = "211"
        Me.Label6.Text = "$Parameter"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAlarmSch
        '
        Me.lblAlarmSch.AutoSize = True
        Me.lblAlarmSch.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TableLayoutPanel5.SetColumnSpan(Me.lblAlarmSch, 2)
        Me.lblAlarmSch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAlarmSch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAlarmSch.Location = New System.Drawing.Point(195, 28)
        Me.lblAlarmSch.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblAlarmSch.Name = "lblAlarmSch"
        Me.lblAlarmSch.Size = New System.Drawing.Size(186, 21)
        Me.lblAlarmSch.TabIndex = 24
        Me.lblAlarmSch.Tag = "10"
        Me.lblAlarmSch.Text = "$Alarmschwellen"
        Me.lblAlarmSch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlMode
        '
        Me.pnlMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMode.Controls.Add(Me.TableLayoutPanel3)
        Me.pnlMode.Location = New System.Drawing.Point(12, 46)
        Me.pnlMode.Name = "pnlMode"
        Me.pnlMode.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.pnlMode.Size = New System.Drawing.Size(386, 131)
        Me.pnlMode.TabIndex = 25
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblCombinedInfo, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.rbSingleMode, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.rbCombinedMode, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblSingleInfo, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 6
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(384, 127)
        Me.TableLayoutPanel3.TabIndex = 30
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label4, 2)
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(378, 25)
        Me.Label4.TabIndex = 23
        Me.Label4.Tag = "2"
        Me.Label4.Text = "$Mode"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TableLayoutPanel6.SetColumnSpan(Me.Label5, 3)
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(378, 25)
        Me.Label5.TabIndex = 23
        Me.Label5.Tag = "14"
        Me.Label5.Text = "$Options"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSavePath
        '
        Me.tbSavePath.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.tbSavePath, 2)
        Me.tbSavePath.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tbSavePath.Location = New System.Drawing.Point(130, 28)
        Me.tbSavePath.Name = "tbSavePath"
        Me.tbSavePath.Size = New System.Drawing.Size(251, 20)
        Me.tbSavePath.TabIndex = 3
        Me.tbSavePath.Text = "C:\report.pdf"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(3, 30)
        Me.Label7.MinimumSize = New System.Drawing.Size(100, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 14)
        Me.Label7.TabIndex = 6
        Me.Label7.Tag = "18"
        Me.Label7.Text = "$Path"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbShowLegend
        '
        Me.cbShowLegend.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TableLayoutPanel6.SetColumnSpan(Me.cbShowLegend, 3)
        Me.cbShowLegend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbShowLegend.Location = New System.Drawing.Point(3, 52)
        Me.cbShowLegend.Name = "cbShowLegend"
        Me.cbShowLegend.Size = New System.Drawing.Size(378, 18)
        Me.cbShowLegend.TabIndex = 26
        Me.cbShowLegend.Tag = "16"
        Me.cbShowLegend.Text = "$Show chart legend"
        Me.cbShowLegend.UseVisualStyleBackColor = False
        '
        'pnlOptions
        '
        Me.pnlOptions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOptions.Controls.Add(Me.TableLayoutPanel6)
        Me.pnlOptions.Location = New System.Drawing.Point(404, 46)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.pnlOptions.Size = New System.Drawing.Size(386, 176)
        Me.pnlOptions.TabIndex = 28
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel6.Controls.Add(Me.tbDocTitle, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.cbShowLegend, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblDocTitle, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label2, 0, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.tbLogoPath, 1, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.cbCustomLogo, 0, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.cbShowLabels, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.cbShowRoller, 0, 4)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 2)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 7
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(384, 172)
        Me.TableLayoutPanel6.TabIndex = 30
        '
        'tbDocTitle
        '
        Me.tbDocTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.SetColumnSpan(Me.tbDocTitle, 2)
        Me.tbDocTitle.Location = New System.Drawing.Point(130, 28)
        Me.tbDocTitle.Name = "tbDocTitle"
        Me.tbDocTitle.Size = New System.Drawing.Size(251, 20)
        Me.tbDocTitle.TabIndex = 3
        Me.tbDocTitle.Text = "Report"
        '
        'lblDocTitle
        '
        Me.lblDocTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocTitle.AutoSize = True
        Me.lblDocTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblDocTitle.Location = New System.Drawing.Point(3, 30)
        Me.lblDocTitle.MinimumSize = New System.Drawing.Size(100, 0)
        Me.lblDocTitle.Name = "lblDocTitle"
        Me.lblDocTitle.Size = New System.Drawing.Size(121, 14)
        Me.lblDocTitle.TabIndex = 6
        Me.lblDocTitle.Tag = "15"
        Me.lblDocTitle.Text = "$Title"
        Me.lblDocTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(3, 151)
        Me.Label2.MinimumSize = New System.Drawing.Size(100, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 14)
        Me.Label2.TabIndex = 28
        Me.Label2.Tag = "33"
        Me.Label2.Text = "$Logo Pfad"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbLogoPath
        '
        Me.tbLogoPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.SetColumnSpan(Me.tbLogoPath, 2)
        Me.tbLogoPath.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tbLogoPath.Enabled = False
        Me.tbLogoPath.Location = New System.Drawing.Point(130, 148)
        Me.tbLogoPath.Name = "tbLogoPath"
        Me.tbLogoPath.Size = New System.Drawing.Size(251, 20)
        Me.tbLogoPath.TabIndex = 29
        Me.tbLogoPath.Text = "Pfad"
        '
        'cbCustomLogo
        '
        Me.cbCustomLogo.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TableLayoutPanel6.SetColumnSpan(Me.cbCustomLogo, 3)
        Me.cbCustomLogo.Location = New System.Drawing.Point(3, 124)
        Me.cbCustomLogo.Name = "cbCustomLogo"
        Me.cbCustomLogo.Size = New System.Drawing.Size(378, 18)
        Me.cbCustomLogo.TabIndex = 27
        Me.cbCustomLogo.Tag = "32"
        Me.cbCustomLogo.Text = "$Use custom logo"
        Me.cbCustomLogo.UseVisualStyleBackColor = False
        '
        'cbShowLabels
        '
        Me.cbShowLabels.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TableLayoutPanel6.SetColumnSpan(Me.cbShowLabels, 3)
        Me.cbShowLabels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbShowLabels.Location = New System.Drawing.Point(3, 76)
        Me.cbShowLabels.Name = "cbShowLabels"
        Me.cbShowLabels.Size = New System.Drawing.Size(378, 18)
        Me.cbShowLabels.TabIndex = 30
        Me.cbShowLabels.Tag = "34"
        Me.cbShowLabels.Text = "$Show labels"
        Me.cbShowLabels.UseVisualStyleBackColor = False
        '
        'cbShowRoller
        '
        Me.cbShowRoller.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TableLayoutPanel6.SetColumnSpan(Me.cbShowRoller, 3)
        Me.cbShowRoller.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbShowRoller.Location = New System.Drawing.Point(3, 100)
        Me.cbShowRoller.Name = "cbShowRoller"
        Me.cbShowRoller.Size = New System.Drawing.Size(378, 18)
        Me.cbShowRoller.TabIndex = 30
        Me.cbShowRoller.Tag = "37"
        Me.cbShowRoller.Text = "$Show ruler"
        Me.cbShowRoller.UseVisualStyleBackColor = False
        '
        'pnlSave
        '
        Me.pnlSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSave.Controls.Add(Me.TableLayoutPanel2)
        Me.pnlSave.Location = New System.Drawing.Point(404, 223)
        Me.pnlSave.Name = "pnlSave"
        Me.pnlSave.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.pnlSave.Size = New System.Drawing.Size(386, 227)
        Me.pnlSave.TabIndex = 28
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbOpen, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.tbSavePath, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMail1, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cbSendMail, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMail2, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMail3, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMail5, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMail4, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.tbMail1, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.tbMail2, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.tbMail3, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.tbMail4, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.tbMail5, 1, 8)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 10
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(384, 223)
        Me.TableLayoutPanel2.TabIndex = 30
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label1, 3)
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(378, 25)
        Me.Label1.TabIndex = 23
        Me.Label1.Tag = "17"
        Me.Label1.Text = "$Save"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbOpen
        '
        Me.cbOpen.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cbOpen.Checked = True
        Me.cbOpen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel2.SetColumnSpan(Me.cbOpen, 3)
        Me.cbOpen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOpen.Location = New System.Drawing.Point(3, 52)
        Me.cbOpen.Name = "cbOpen"
        Me.cbOpen.Size = New System.Drawing.Size(378, 18)
        Me.cbOpen.TabIndex = 26
        Me.cbOpen.Tag = "19"
        Me.cbOpen.Text = "$Open"
        Me.cbOpen.UseVisualStyleBackColor = False
        '
        'lblMail1
        '
        Me.lblMail1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMail1.AutoSize = True
        Me.lblMail1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblMail1.Location = New System.Drawing.Point(3, 102)
        Me.lblMail1.MinimumSize = New System.Drawing.Size(100, 0)
        Me.lblMail1.Name = "lblMail1"
        Me.lblMail1.Size = New System.Drawing.Size(121, 14)
        Me.lblMail1.TabIndex = 28
        Me.lblMail1.Tag = "36"
        Me.lblMail1.Text = "$Empfänger 1"
        Me.lblMail1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbSendMail
        '
        Me.cbSendMail.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TableLayoutPanel2.SetColumnSpan(Me.cbSendMail, 3)
        Me.cbSendMail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbSendMail.Location = New System.Drawing.Point(3, 76)
        Me.cbSendMail.Name = "cbSendMail"
        Me.cbSendMail.Size = New System.Drawing.Size(378, 18)
        Me.cbSendMail.TabIndex = 27
        Me.cbSendMail.Tag = "35"
        Me.cbSendMail.Text = "$Send"
        Me.cbSendMail.UseVisualStyleBackColor = False
        '
        'lblMail2
        '
        Me.lblMail2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMail2.AutoSize = True
        Me.lblMail2.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblMail2.Location = New System.Drawing.Point(3, 126)
        Me.lblMail2.MinimumSize = New System.Drawing.Size(100, 0)
        Me.lblMail2.Name = "lblMail2"
        Me.lblMail2.Size = New System.Drawing.Size(121, 14)
        Me.lblMail2.TabIndex = 28
        Me.lblMail2.Tag = "36"
        Me.lblMail2.Text = "$Empfänger 2"
        Me.lblMail2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMail3
        '
        Me.lblMail3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMail3.AutoSize = True
        Me.lblMail3.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblMail3.Location = New System.Drawing.Point(3, 150)
        Me.lblMail3.MinimumSize = New System.Drawing.Size(100, 0)
        Me.lblMail3.Name = "lblMail3"
        Me.lblMail3.Size = New System.Drawing.Size(121, 14)
        Me.lblMail3.TabIndex = 28
        Me.lblMail3.Tag = "36"
        Me.lblMail3.Text = "$Empfänger 3"
        Me.lblMail3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMail5
        '
        Me.lblMail5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMail5.AutoSize = True
        Me.lblMail5.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblMail5.Location = New System.Drawing.Point(3, 198)
        Me.lblMail5.MinimumSize = New System.Drawing.Size(100, 0)
        Me.lblMail5.Name = "lblMail5"
        Me.lblMail5.Size = New System.Drawing.Size(121, 14)
        Me.lblMail5.TabIndex = 28
        Me.lblMail5.Tag = "36"
        Me.lblMail5.Text = "$Empfänger 5"
        Me.lblMail5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMail4
        '
        Me.lblMail4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMail4.AutoSize = True
        Me.lblMail4.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblMail4.Location = New System.Drawing.Point(3, 174)
        Me.lblMail4.MinimumSize = New System.Drawing.Size(100, 0)
        Me.lblMail4.Name = "lblMail4"
        Me.lblMail4.Size = New System.Drawing.Size(121, 14)
        Me.lblMail4.TabIndex = 28
        Me.lblMail4.Tag = "36"
        Me.lblMail4.Text = "$Empfänger 4"
        Me.lblMail4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbMail1
        '
        Me.tbMail1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.tbMail1, 2)
        Me.tbMail1.Enabled = False
        Me.tbMail1.Location = New System.Drawing.Point(130, 100)
        Me.tbMail1.Name = "tbMail1"
        Me.tbMail1.Size = New System.Drawing.Size(251, 20)
        Me.tbMail1.TabIndex = 29
        '
        'tbMail2
        '
        Me.tbMail2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.tbMail2, 2)
        Me.tbMail2.Enabled = False
        Me.tbMail2.Location = New System.Drawing.Point(130, 124)
        Me.tbMail2.Name = "tbMail2"
        Me.tbMail2.Size = New System.Drawing.Size(251, 20)
        Me.tbMail2.TabIndex = 29
        '
        'tbMail3
        '
        Me.tbMail3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.tbMail3, 2)
        Me.tbMail3.Enabled = False
        Me.tbMail3.Location = New System.Drawing.Point(130, 148)
        Me.tbMail3.Name = "tbMail3"
        Me.tbMail3.Size = New System.Drawing.Size(251, 20)
        Me.tbMail3.TabIndex = 29
        '
        'tbMail4
        '
        Me.tbMail4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.tbMail4, 2)
        Me.tbMail4.Enabled = False
        Me.tbMail4.Location = New System.Drawing.Point(130, 172)
        Me.tbMail4.Name = "tbMail4"
        Me.tbMail4.Size = New System.Drawing.Size(251, 20)
        Me.tbMail4.TabIndex = 29
        '
        'tbMail5
        '
        Me.tbMail5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.tbMail5, 2)
        Me.tbMail5.Enabled = False
        Me.tbMail5.Location = New System.Drawing.Point(130, 196)
        Me.tbMail5.Name = "tbMail5"
        Me.tbMail5.Size = New System.Drawing.Size(251, 20)
        Me.tbMail5.TabIndex = 29
        '
        'tblTemplate
        '
        Me.tblTemplate.ColumnCount = 2
        Me.tblTemplate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblTemplate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblTemplate.Controls.Add(Me.btSaveSettings, 1, 0)
        Me.tblTemplate.Controls.Add(Me.btLoadSettings, 0, 0)
        Me.tblTemplate.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblTemplate.Location = New System.Drawing.Point(0, 0)
        Me.tblTemplate.Name = "tblTemplate"
        Me.tblTemplate.RowCount = 1
        Me.tblTemplate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblTemplate.Size = New System.Drawing.Size(795, 40)
        Me.tblTemplate.TabIndex = 29
        '
        'btSaveSettings
        '
        Me.btSaveSettings.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btSaveSettings.AutoSize = True
        Me.btSaveSettings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btSaveSettings.Location = New System.Drawing.Point(536, 8)
        Me.btSaveSettings.MinimumSize = New System.Drawing.Size(120, 0)
        Me.btSaveSettings.Name = "btSaveSettings"
        Me.btSaveSettings.Size = New System.Drawing.Size(120, 24)
        Me.btSaveSettings.TabIndex = 0
        Me.btSaveSettings.Tag = "30"
        Me.btSaveSettings.Text = "$Speichern"
        Me.btSaveSettings.UseVisualStyleBackColor = True
        '
        'btLoadSettings
        '
        Me.btLoadSettings.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btLoadSettings.AutoSize = True
        Me.btLoadSettings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btLoadSettings.Location = New System.Drawing.Point(138, 8)
        Me.btLoadSettings.MinimumSize = New System.Drawing.Size(120, 0)
        Me.btLoadSettings.Name = "btLoadSettings"
        Me.btLoadSettings.Size = New System.Drawing.Size(120, 24)
        Me.btLoadSettings.TabIndex = 0
        Me.btLoadSettings.Tag = "31"
        Me.btLoadSettings.Text = "$Laden"
        Me.btLoadSettings.UseVisualStyleBackColor = True
        '
        'frmCreateReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(795, 495)
        Me.Controls.Add(Me.tblTemplate)
        Me.Controls.Add(Me.pnlSave)
        Me.Controls.Add(Me.pnlOptions)
        Me.Controls.Add(Me.pnlMode)
        Me.Controls.Add(Me.pnlLimits)
        Me.Controls.Add(Me.pnlScale)
        Me.Controls.Add(Me.btCreate)
        Me.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MinimumSize = New System.Drawing.Size(811, 529)
        Me.Name = "frmCreateReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "1"
        Me.Text = "frmCreateReport"
        CType(Me.LimitSettingBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlScale.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.pnlLimits.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.pnlMode.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.pnlOptions.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.pnlSave.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.tblTemplate.ResumeLayout(False)
        Me.tblTemplate.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rbSingleMode As System.Windows.Forms.RadioButton
    Friend WithEvents rbCombinedMode As System.Windows.Forms.RadioButton
    Friend WithEvents btCreate As System.Windows.Forms.Button
    Friend WithEvents lblCombinedInfo As System.Windows.Forms.Label
    Friend WithEvents lblSingleInfo As System.Windows.Forms.Label
    Friend WithEvents tbLowLimit As System.Windows.Forms.TextBox
    Friend WithEvents tbHighLimit As System.Windows.Forms.TextBox
    Friend WithEvents cbHighLimitActive As System.Windows.Forms.CheckBox
    Friend WithEvents cbLowLimitActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblLowLimitTitle As System.Windows.Forms.Label
    Friend WithEvents lblHighLimitTitle As System.Windows.Forms.Label
    Friend WithEvents LimitSettingBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents rbUseChartScale As System.Windows.Forms.RadioButton
    Friend WithEvents rbUseFullScale As System.Windows.Forms.RadioButton
    Friend WithEvents pnlScale As System.Windows.Forms.Panel
    Friend WithEvents pnlLimits As System.Windows.Forms.Panel
    Friend WithEvents pnlMode As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbSavePath As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbShowLegend As System.Windows.Forms.CheckBox
    Friend WithEvents pnlOptions As System.Windows.Forms.Panel
    Friend WithEvents tbDocTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblDocTitle As System.Windows.Forms.Label
    Friend WithEvents pnlSave As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbOpen As System.Windows.Forms.CheckBox
    Friend WithEvents tblTemplate As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btSaveSettings As System.Windows.Forms.Button
    Friend WithEvents btLoadSettings As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cbCustomLogo As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbLogoPath As System.Windows.Forms.TextBox
    Friend WithEvents cbShowLabels As System.Windows.Forms.CheckBox
    Friend WithEvents cbSendMail As System.Windows.Forms.CheckBox
    Friend WithEvents lblMail1 As System.Windows.Forms.Label
    Friend WithEvents lblMail2 As System.Windows.Forms.Label
    Friend WithEvents lblMail3 As System.Windows.Forms.Label
    Friend WithEvents lblMail5 As System.Windows.Forms.Label
    Friend WithEvents lblMail4 As System.Windows.Forms.Label
    Friend WithEvents tbMail1 As System.Windows.Forms.TextBox
    Friend WithEvents tbMail2 As System.Windows.Forms.TextBox
    Friend WithEvents tbMail3 As System.Windows.Forms.TextBox
    Friend WithEvents tbMail4 As System.Windows.Forms.TextBox
    Friend WithEvents tbMail5 As System.Windows.Forms.TextBox
    Friend WithEvents lblAlarmSch As System.Windows.Forms.Label
    Friend WithEvents clbValueNames As System.Windows.Forms.CheckedListBox
    Friend WithEvents cbShowRoller As System.Windows.Forms.CheckBox

End Class

Partial Class frmCRP
    Inherits MyBaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        'Label28
        '
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(115, 25)
        Label28.TabIndex = 0
        Label28.Tag = "73"
        Label28.Text = "$Maintenance"
        Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMaintenanceStatus
        '
        Me.lblMaintenanceStatus.AutoSize = True
        Me.lblMaintenanceStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMaintenanceStatus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblMaintenanceStatus.Location = New System.Drawing.Point(134, 47)
        Me.lblMaintenanceStatus.Name = "lblMaintenanceStatus"
        Me.lblMaintenanceStatus.Size = New System.Drawing.Size(69, 24)
        Me.lblMaintenanceStatus.TabIndex = 7
        Me.lblMaintenanceStatus.Text = "$ein"
        Me.lblMaintenanceStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llEnableDisableMaintenance
        '
        Me.llEnableDisableMaintenance.AutoSize = True
        Me.llEnableDisableMaintenance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llEnableDisableMaintenance.Location = New System.Drawing.Point(134, 71)
        Me.llEnableDisableMaintenance.Name = "llEnableDisableMaintenance"
        Me.llEnableDisableMaintenance.Size = New System.Drawing.Size(69, 24)
        Me.llEnableDisableMaintenance.TabIndex = 8
        Me.llEnableDisableMaintenance.TabStop = True
        Me.llEnableDisableMaintenance.Text = "$aktivieren"
        Me.llEnableDisableMaintenance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlEthernet
        '
        Me.pnlEthernet.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlEthernet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlEthernet.Controls.Add(Me.tlpEthernet)
        Me.pnlEthernet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEthernet.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlEthernet.ForeColor = System.Drawing.Color.Navy
        Me.pnlEthernet.Location = New System.Drawing.Point(0, 0)
        Me.pnlEthernet.Name = "pnlEthernet"
        Me.pnlEthernet.Size = New System.Drawing.Size(510, 300)
        Me.pnlEthernet.TabIndex = 109
        '
        'tlpEthernet
        '
        Me.tlpEthernet.BackColor = System.Drawing.Color.Transparent
        Me.tlpEthernet.ColumnCount = 3
        Me.tlpEthernet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpEthernet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpEthernet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpEthernet.Controls.Add(Me.pnlIPHolder3, 1, 4)
        Me.tlpEthernet.Controls.Add(Me.pnlIPHolder2, 1, 3)
        Me.tlpEthernet.Controls.Add(Me.Label12, 0, 2)
        Me.tlpEthernet.Controls.Add(Me.Gate, 0, 3)
        Me.tlpEthernet.Controls.Add(Me.Label14, 0, 4)
        Me.tlpEthernet.Controls.Add(Me.Label15, 0, 6)
        Me.tlpEthernet.Controls.Add(Me.lblMAC, 1, 6)
        Me.tlpEthernet.Controls.Add(Me.pnlIPHolder1, 1, 2)
        Me.tlpEthernet.Controls.Add(Me.lblEthernetInfoTitle, 0, 0)
        Me.tlpEthernet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpEthernet.Location = New System.Drawing.Point(0, 0)
        Me.tlpEthernet.Name = "tlpEthernet"
        Me.tlpEthernet.Padding = New System.Windows.Forms.Padding(10)
        Me.tlpEthernet.RowCount = 8
        Me.tlpEthernet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpEthernet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpEthernet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpEthernet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpEthernet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpEthernet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpEthernet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpEthernet.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpEthernet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpEthernet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpEthernet.Size = New System.Drawing.Size(506, 296)
        Me.tlpEthernet.TabIndex = 0
        '
        'pnlIPHolder3
        '
        Me.pnlIPHolder3.Controls.Add(Me.ipacGateway)
        Me.pnlIPHolder3.Location = New System.Drawing.Point(99, 95)
        Me.pnlIPHolder3.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlIPHolder3.Name = "pnlIPHolder3"
        Me.pnlIPHolder3.Size = New System.Drawing.Size(162, 22)
        Me.pnlIPHolder3.TabIndex = 6
        '
        'ipacGateway
        '
        Me.ipacGateway.AllowInternalTab = True
        Me.ipacGateway.AutoHeight = True
        Me.ipacGateway.BackColor = System.Drawing.SystemColors.Window
        Me.ipacGateway.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ipacGateway.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ipacGateway.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Gateway", True))
        Me.ipacGateway.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ipacGateway.Location = New System.Drawing.Point(0, 0)
        Me.ipacGateway.Name = "ipacGateway"
        Me.ipacGateway.ReadOnly = False
        Me.ipacGateway.Size = New System.Drawing.Size(162, 22)
        Me.ipacGateway.TabIndex = 0
        Me.ipacGateway.Text = "..."
        '
        'pnlIPHolder2
        '
        Me.pnlIPHolder2.Controls.Add(Me.ipacSubnet)
        Me.pnlIPHolder2.Location = New System.Drawing.Point(99, 71)
        Me.pnlIPHolder2.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlIPHolder2.Name = "pnlIPHolder2"
        Me.pnlIPHolder2.Size = New System.Drawing.Size(162, 22)
        Me.pnlIPHolder2.TabIndex = 5
        '
        'ipacSubnet
        '
        Me.ipacSubnet.AllowInternalTab = True
        Me.ipacSubnet.AutoHeight = True
        Me.ipacSubnet.BackColor = System.Drawing.SystemColors.Window
        Me.ipacSubnet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ipacSubnet.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ipacSubnet.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "Subnet", True))
        Me.ipacSubnet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ipacSubnet.Location = New System.Drawing.Point(0, 0)
        Me.ipacSubnet.Name = "ipacSubnet"
        Me.ipacSubnet.ReadOnly = False
        Me.ipacSubnet.Size = New System.Drawing.Size(162, 22)
        Me.ipacSubnet.TabIndex = 0
        Me.ipacSubnet.Text = "..."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Location = New System.Drawing.Point(13, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 24)
        Me.Label12.TabIndex = 1
        Me.Label12.Tag = "1002"
        Me.Label12.Text = "$IP"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Gate
        '
        Me.Gate.AutoSize = True
        Me.Gate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Gate.Location = New System.Drawing.Point(13, 71)
        Me.Gate.Name = "Gate"
        Me.Gate.Size = New System.Drawing.Size(83, 24)
        Me.Gate.TabIndex = 1
        Me.Gate.Tag = "1003"
        Me.Gate.Text = "$Subnet"
        Me.Gate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Location = New System.Drawing.Point(13, 95)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(83, 24)
        Me.Label14.TabIndex = 1
        Me.Label14.Tag = "1004"
        Me.Label14.Text = "$Gateway"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Location = New System.Drawing.Point(13, 131)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(83, 24)
        Me.Label15.TabIndex = 1
        Me.Label15.Tag = "1005"
        Me.Label15.Text = "$MAC"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMAC
        '
        Me.lblMAC.AutoSize = True
        Me.lblMAC.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "MAC", True))
        Me.lblMAC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMAC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblMAC.Location = New System.Drawing.Point(102, 131)
        Me.lblMAC.Name = "lblMAC"
        Me.lblMAC.Size = New System.Drawing.Size(156, 24)
        Me.lblMAC.TabIndex = 3
        Me.lblMAC.Text = "$44-ff-00-22-88-9e"
        Me.lblMAC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlIPHolder1
        '
        Me.pnlIPHolder1.Controls.Add(Me.ipacIP)
        Me.pnlIPHolder1.Location = New System.Drawing.Point(99, 47)
        Me.pnlIPHolder1.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlIPHolder1.Name = "pnlIPHolder1"
        Me.pnlIPHolder1.Size = New System.Drawing.Size(162, 22)
        Me.pnlIPHolder1.TabIndex = 4
        '
        'ipacIP
        '
        Me.ipacIP.AllowInternalTab = True
        Me.ipacIP.AutoHeight = True
        Me.ipacIP.BackColor = System.Drawing.SystemColors.Window
        Me.ipacIP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ipacIP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ipacIP.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DevicePropertiesBindingSource, "IP", True))
        Me.ipacIP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ipacIP.Location = New System.Drawing.Point(0, 0)
        Me.ipacIP.Name = "ipacIP"
        Me.ipacIP.ReadOnly = False
        Me.ipacIP.Size = New System.Drawing.Size(162, 22)
        Me.ipacIP.TabIndex = 0
        Me.ipacIP.Text = "..."
        '
        'lblEthernetInfoTitle
        '
        Me.lblEthernetInfoTitle.AutoSize = True
        Me.lblEthernetInfoTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEthernetInfoTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblEthernetInfoTitle.Location = New System.Drawing.Point(13, 10)
        Me.lblEthernetInfoTitle.Name = "lblEthernetInfoTitle"
        Me.lblEthernetInfoTitle.Size = New System.Drawing.Size(83, 25)
        Me.lblEthernetInfoTitle.TabIndex = 0
        Me.lblEthernetInfoTitle.Tag = "57"
        Me.lblEthernetInfoTitle.Text = "$Ethernet"
        Me.lblEthernetInfoTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlDisplayRows
        '
        Me.pnlDisplayRows.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlDisplayRows.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDisplayRows.Controls.Add(Me.TableLayoutPanel8)
        Me.pnlDisplayRows.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDisplayRows.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnlDisplayRows.ForeColor = System.Drawing.Color.Navy
        Me.pnlDisplayRows.Location = New System.Drawing.Point(0, 0)
        Me.pnlDisplayRows.Name = "pnlDisplayRows"
        Me.pnlDisplayRows.Size = New System.Drawing.Size(510, 300)
        Me.pnlDisplayRows.TabIndex = 114
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel8.ColumnCount = 4
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.Controls.Add(Me.Label99, 0, 5)
        Me.TableLayoutPanel8.Controls.Add(Me.Label25, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Label100, 0, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.Label101, 0, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.Label102, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.cbDispLine1, 1, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.cbDispLine2, 1, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.cbDispLine3, 1, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.cbDispLine4, 1, 5)
        Me.TableLayoutPanel8.Controls.Add(Me.Label26, 0, 7)
        Me.TableLayoutPanel8.Controls.Add(Me.cbDispLine51, 1, 7)
        Me.TableLayoutPanel8.Controls.Add(Me.Label95, 0, 8)
        Me.TableLayoutPanel8.Controls.Add(Me.cbDispLine52, 1, 8)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel8.RowCount = 10
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(506, 296)
        Me.TableLayoutPanel8.TabIndex = 0
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label99.Location = New System.Drawing.Point(13, 119)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(123, 24)
        Me.Label99.TabIndex = 1
        Me.Label99.Tag = "409"
        Me.Label99.Text = "$Reihe 4"
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label25.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label25.Location = New System.Drawing.Point(13, 10)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(123, 25)
        Me.Label25.TabIndex = 0
        Me.Label25.Tag = "43"
        Me.Label25.Text = "$Display Rows"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label100.Location = New System.Drawing.Point(13, 95)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(123, 24)
        Me.Label100.TabIndex = 1
        Me.Label100.Tag = "408"
        Me.Label100.Text = "$Reihe 3"
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label101.Location = New System.Drawing.Point(13, 71)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(123, 24)
        Me.Label101.TabIndex = 1
        Me.Label101.Tag = "407"
        Me.Label101.Text = "$Reihe 2"
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label102.Location = New System.Drawing.Point(13, 47)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(123, 24)
        Me.Label102.TabIndex = 1
        Me.Label102.Tag = "406"
        Me.Label102.Text = "$Reihe 1"
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbDispLine1
        '
        Me.cbDispLine1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDispLine1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDispLine1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbDispLine1.FormattingEnabled = True
        Me.cbDispLine1.Location = New System.Drawing.Point(142, 48)
        Me.cbDispLine1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbDispLine1.MinimumSize = New System.Drawing.Size(150, 0)
        Me.cbDispLine1.Name = "cbDispLine1"
        Me.cbDispLine1.Size = New System.Drawing.Size(150, 23)
        Me.cbDispLine1.TabIndex = 2
        '
        'cbDispLine2
        '
        Me.cbDispLine2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDispLine2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDispLine2.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbDispLine2.FormattingEnabled = True
        Me.cbDispLine2.Location = New System.Drawing.Point(142, 72)
        Me.cbDispLine2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbDispLine2.Name = "cbDispLine2"
        Me.cbDispLine2.Size = New System.Drawing.Size(150, 23)
        Me.cbDispLine2.TabIndex = 2
        '
        'cbDispLine3
        '
        Me.cbDispLine3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDispLine3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDispLine3.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbDispLine3.FormattingEnabled = True
        Me.cbDispLine3.Location = New System.Drawing.Point(142, 96)
        Me.cbDispLine3.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbDispLine3.Name = "cbDispLine3"
        Me.cbDispLine3.Size = New System.Drawing.Size(150, 23)
        Me.cbDispLine3.TabIndex = 2
        '
        'cbDispLine4
        '
        Me.cbDispLine4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDispLine4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDispLine4.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbDispLine4.FormattingEnabled = True
        Me.cbDispLine4.Location = New System.Drawing.Point(142, 120)
        Me.cbDispLine4.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbDispLine4.Name = "cbDispLine4"
        Me.cbDispLine4.Size = New System.Drawing.Size(150, 23)
        Me.cbDispLine4.TabIndex = 2
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label26.Location = New System.Drawing.Point(13, 155)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(123, 24)
        Me.Label26.TabIndex = 1
        Me.Label26.Tag = "410"
        Me.Label26.Text = "$Reihe 5"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbDispLine51
        '
        Me.cbDispLine51.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDispLine51.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDispLine51.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbDispLine51.FormattingEnabled = True
        Me.cbDispLine51.Location = New System.Drawing.Point(142, 156)
        Me.cbDispLine51.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbDispLine51.Name = "cbDispLine51"
        Me.cbDispLine51.Size = New System.Drawing.Size(150, 23)
        Me.cbDispLine51.TabIndex = 2
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label95.Location = New System.Drawing.Point(13, 179)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(123, 24)
        Me.Label95.TabIndex = 1
        Me.Label95.Tag = "411"
        Me.Label95.Text = "$Reihe 5"
        Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbDispLine52
        '
        Me.cbDispLine52.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDispLine52.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDispLine52.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cbDispLine52.FormattingEnabled = True
        Me.cbDispLine52.Location = New System.Drawing.Point(142, 180)
        Me.cbDispLine52.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.cbDispLine52.Name = "cbDispLine52"
        Me.cbDispLine52.Size = New System.Drawing.Size(150, 23)
        Me.cbDispLine52.TabIndex = 2
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(565, 342)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(96, 24)
        Me.btCancel.TabIndex = 106
        Me.btCancel.Tag = "3"
        Me.btCancel.Text = "$Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(362, 342)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 107
        Me.btnOK.Tag = "2"
        Me.btnOK.Text = "$OK"
        '
        'ssMain
        '
        Me.ssMain.AutoSize = False
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslblStatus, Me.pbStatus})
        Me.ssMain.Location = New System.Drawing.Point(0, 324)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(674, 54)
        Me.ssMain.SizingGrip = False
        Me.ssMain.TabIndex = 1
        Me.ssMain.Text = "StatusStrip1"
        '
        'tslblStatus
        '
        Me.tslblStatus.Name = "tslblStatus"
        Me.tslblStatus.Size = New System.Drawing.Size(45, 49)
        Me.tslblStatus.Text = "$Status"
        Me.tslblStatus.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'pbStatus
        '
        Me.pbStatus.AutoSize = False
        Me.pbStatus.ForeColor = System.Drawing.Color.Blue
        Me.pbStatus.Margin = New System.Windows.Forms.Padding(4, 35, 1, 3)
        Me.pbStatus.Maximum = 1000
        Me.pbStatus.Name = "pbStatus"
        Me.pbStatus.Size = New System.Drawing.Size(120, 16)
        Me.pbStatus.Value = 400
        Me.pbStatus.Visible = False
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.ExtrasToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(674, 24)
        Me.msMain.TabIndex = 0
        Me.msMain.Text = "MainMenu"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.SpeichernUnternToolStripMenuItem, Me.ToolStripMenuItem1, Me.SchliessenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.DateiToolStripMenuItem.Tag = "10"
        Me.DateiToolStripMenuItem.Text = "$Datei"
        '
        'ÖffnenToolStripMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Name = "ÖffnenToolStripMenuItem"
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ÖffnenToolStripMenuItem.Tag = "11"
        Me.ÖffnenToolStripMenuItem.Text = "$Öffnen"
        '
        'SpeichernUnternToolStripMenuItem
        '
        Me.SpeichernUnternToolStripMenuItem.Name = "SpeichernUnternToolStripMenuItem"
        Me.SpeichernUnternToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SpeichernUnternToolStripMenuItem.Tag = "12"
        Me.SpeichernUnternToolStripMenuItem.Text = "$Speichern untern"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(167, 6)
        '
        'SchliessenToolStripMenuItem
        '
        Me.SchliessenToolStripMenuItem.Name = "SchliessenToolStripMenuItem"
        Me.SchliessenToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SchliessenToolStripMenuItem.Tag = "13"
        Me.SchliessenToolStripMenuItem.Text = "$Schliessen"
        '
        'ExtrasToolStripMenuItem
        '
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FirmwareUpdateToolStripMenuItem, Me.ProtokollErstellenToolStripMenuItem})
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        Me.ExtrasToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.ExtrasToolStripMenuItem.Tag = "20"
        Me.ExtrasToolStripMenuItem.Text = "$Extras"
        '
        'FirmwareUpdateToolStripMenuItem
        '
        Me.FirmwareUpdateToolStripMenuItem.Name = "FirmwareUpdateToolStripMenuItem"
        Me.FirmwareUpdateToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.FirmwareUpdateToolStripMenuItem.Tag = "21"
        Me.FirmwareUpdateToolStripMenuItem.Text = "$Firmware update"
        '
        'ProtokollErstellenToolStripMenuItem
        '
        Me.ProtokollErstellenToolStripMenuItem.Name = "ProtokollErstellenToolStripMenuItem"
        Me.ProtokollErstellenToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ProtokollErstellenToolStripMenuItem.Tag = "22"
        Me.ProtokollErstellenToolStripMenuItem.Text = "$Protokoll erstellen"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HilfeToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ÜberHW4ToolStripMenuItem})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.HilfeToolStripMenuItem.Tag = "30"
        Me.HilfeToolStripMenuItem.Text = "$Hilfe"
        '
        'HilfeToolStripMenuItem1
        '
        Me.HilfeToolStripMenuItem1.Name = "HilfeToolStripMenuItem1"
        Me.HilfeToolStripMenuItem1.Size = New System.Drawing.Size(133, 22)
        Me.HilfeToolStripMenuItem1.Tag = "31"
        Me.HilfeToolStripMenuItem1.Text = "$Hilfe"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(130, 6)
        '
        'ÜberHW4ToolStripMenuItem
        '
        Me.ÜberHW4ToolStripMenuItem.Name = "ÜberHW4ToolStripMenuItem"
        Me.ÜberHW4ToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ÜberHW4ToolStripMenuItem.Tag = "32"
        Me.ÜberHW4ToolStripMenuItem.Text = "$über HW4"
        '
        'tmrUpateUi
        '
        Me.tmrUpateUi.Interval = 2500
        '
        'btAdopt
        '
        Me.btAdopt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAdopt.Location = New System.Drawing.Point(463, 342)
        Me.btAdopt.Name = "btAdopt"
        Me.btAdopt.Size = New System.Drawing.Size(96, 24)
        Me.btAdopt.TabIndex = 107
        Me.btAdopt.Tag = "1808"
        Me.btAdopt.Text = "$Adopt"
        '
        'frmCRP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 378)
        Me.Controls.Add(Me.scMain)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btAdopt)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.msMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MainMenuStrip = Me.msMain
        Me.Name = "frmCRP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "1"
        Me.Text = "$CRP"
        CType(Me.DeviceMFGBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviceMeasurementBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DevicePropertiesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviceFDAInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scMain.Panel1.ResumeLayout(False)
        Me.scMain.Panel2.ResumeLayout(False)
        Me.scMain.ResumeLayout(False)
        Me.pnlDigIn2.ResumeLayout(False)
        Me.tlpDigIn2.ResumeLayout(False)
        Me.tlpDigIn2.PerformLayout()
        Me.pnlDigIn1.ResumeLayout(False)
        Me.tlpDigIn1.ResumeLayout(False)
        Me.tlpDigIn1.PerformLayout()
        Me.pnlDisplay.ResumeLayout(False)
        Me.tlpDisplay.ResumeLayout(False)
        Me.tlpDisplay.PerformLayout()
        CType(Me.tbDispBrightness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlProbe.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.pnlDiffPressure.ResumeLayout(False)
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.TableLayoutPanel21.PerformLayout()
        Me.TableLayoutPanel22.ResumeLayout(False)
        Me.TableLayoutPanel22.PerformLayout()
        Me.TableLayoutPanel23.ResumeLayout(False)
        Me.TableLayoutPanel23.PerformLayout()
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.TableLayoutPanel20.PerformLayout()
        Me.pnlUnits.ResumeLayout(False)
        Me.tlpUnits.ResumeLayout(False)
        Me.tlpUnits.PerformLayout()
        Me.pnlCalcUnit.ResumeLayout(False)
        Me.pnlSettings.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.pnlSystemInfo.ResumeLayout(False)
        Me.tlpSystemInfo.ResumeLayout(False)
        Me.tlpSystemInfo.PerformLayout()
        Me.pnlAIn1.ResumeLayout(False)
        Me.tlpAIn1.ResumeLayout(False)
        Me.tlpAIn1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.pnlRelais6.ResumeLayout(False)
        Me.tlpRelais6.ResumeLayout(False)
        Me.tlpRelais6.PerformLayout()
        Me.pnlRelais5.ResumeLayout(False)
        Me.tlpRelais5.ResumeLayout(False)
        Me.tlpRelais5.PerformLayout()
        Me.pnlRelais4.ResumeLayout(False)
        Me.tlpRelais4.ResumeLayout(False)
        Me.tlpRelais4.PerformLayout()
        Me.pnlRelais3.ResumeLayout(False)
        Me.tlpRelais3.ResumeLayout(False)
        Me.tlpRelais3.PerformLayout()
        Me.pnlRelais2.ResumeLayout(False)
        Me.tlpRelais2.ResumeLayout(False)
        Me.tlpRelais2.PerformLayout()
        Me.pnlRelais1.ResumeLayout(False)
        Me.tlpRelais1.ResumeLayout(False)
        Me.tlpRelais1.PerformLayout()
        Me.pnlValves.ResumeLayout(False)
        Me.tlpValves.ResumeLayout(False)
        Me.tlpValves.PerformLayout()
        Me.pnlAIn2.ResumeLayout(False)
        Me.tlpAIn2.ResumeLayout(False)
        Me.tlpAIn2.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.pnlOut1.ResumeLayout(False)
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel24.ResumeLayout(False)
        Me.TableLayoutPanel24.PerformLayout()
        Me.tlpOut1Load.ResumeLayout(False)
        Me.tlpOut1Load.PerformLayout()
        Me.pnlOut2.ResumeLayout(False)
        Me.TableLayoutPanel25.ResumeLayout(False)
        Me.TableLayoutPanel25.PerformLayout()
        Me.TableLayoutPanel26.ResumeLayout(False)
        Me.TableLayoutPanel26.PerformLayout()
        Me.tlpOut2Load.ResumeLayout(False)
        Me.tlpOut2Load.PerformLayout()
        Me.pnlOut3.ResumeLayout(False)
        Me.TableLayoutPanel27.ResumeLayout(False)
        Me.TableLayoutPanel27.PerformLayout()
        Me.TableLayoutPanel28.ResumeLayout(False)
        Me.TableLayoutPanel28.PerformLayout()
        Me.tlpOut3Load.ResumeLayout(False)
        Me.tlpOut3Load.PerformLayout()
        Me.pnlOut4.ResumeLayout(False)
        Me.TableLayoutPanel29.ResumeLayout(False)
        Me.TableLayoutPanel29.PerformLayout()
        Me.TableLayoutPanel30.ResumeLayout(False)
        Me.TableLayoutPanel30.PerformLayout()
        Me.tlpOut4Load.ResumeLayout(False)
        Me.tlpOut4Load.PerformLayout()
        Me.pnlMaintenance.ResumeLayout(False)
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        Me.pnlEthernet.ResumeLayout(False)
        Me.tlpEthernet.ResumeLayout(False)
        Me.tlpEthernet.PerformLayout()
        Me.pnlIPHolder3.ResumeLayout(False)
        Me.pnlIPHolder2.ResumeLayout(False)
        Me.pnlIPHolder1.ResumeLayout(False)
        Me.pnlDisplayRows.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExtraHW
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

    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents BtnHelp As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PnlRes1 As System.Windows.Forms.Panel
    Friend WithEvents PnlRes2 As System.Windows.Forms.Panel
    Friend WithEvents PnlRes3 As System.Windows.Forms.Panel
    Friend WithEvents PnlMe As System.Windows.Forms.Panel
    Friend WithEvents PnlRes5 As System.Windows.Forms.Panel
    Friend WithEvents PnlRes4 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblProdDateDesc As System.Windows.Forms.Label
    Friend WithEvents lblProgDateDesc As System.Windows.Forms.Label
    Friend WithEvents lblFileNameDesc As System.Windows.Forms.Label
    Friend WithEvents txtServiceInfo As System.Windows.Forms.TextBox
    Friend WithEvents lblServiceInfo As System.Windows.Forms.Label
    Friend WithEvents lblProdDate As System.Windows.Forms.Label
    Friend WithEvents lblProgDate As System.Windows.Forms.Label
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents BtnOK As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExtraHW))
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.BtnHelp = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.BtnOK = New System.Windows.Forms.Button
        Me.PnlRes1 = New System.Windows.Forms.Panel
        Me.PnlRes2 = New System.Windows.Forms.Panel
        Me.PnlRes3 = New System.Windows.Forms.Panel
        Me.PnlMe = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblFileName = New System.Windows.Forms.Label
        Me.lblProgDate = New System.Windows.Forms.Label
        Me.lblProdDate = New System.Windows.Forms.Label
        Me.lblServiceInfo = New System.Windows.Forms.Label
        Me.txtServiceInfo = New System.Windows.Forms.TextBox
        Me.lblFileNameDesc = New System.Windows.Forms.Label
        Me.lblProgDateDesc = New System.Windows.Forms.Label
        Me.lblProdDateDesc = New System.Windows.Forms.Label
        Me.PnlRes5 = New System.Windows.Forms.Panel
        Me.PnlRes4 = New System.Windows.Forms.Panel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PanelButton.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlMe.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelButton
        '
        Me.PanelButton.Controls.Add(Me.StatusBar1)
        Me.PanelButton.Controls.Add(Me.BtnHelp)
        Me.PanelButton.Controls.Add(Me.BtnCancel)
        Me.PanelButton.Controls.Add(Me.BtnOK)
        Me.PanelButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButton.Location = New System.Drawing.Point(0, 285)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(432, 56)
        Me.PanelButton.TabIndex = 19
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 40)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(432, 16)
        Me.StatusBar1.TabIndex = 13
        Me.StatusBar1.Text = "xHygroLog NT1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel1.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        Me.StatusBarPanel1.MinWidth = 200
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 200
        '
        'BtnHelp
        '
        Me.BtnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnHelp.Location = New System.Drawing.Point(328, 16)
        Me.BtnHelp.Name = "BtnHelp"
        Me.BtnHelp.Size = New System.Drawing.Size(96, 24)
        Me.BtnHelp.TabIndex = 3
        Me.BtnHelp.Text = "xHilfe"
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(224, 16)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(96, 24)
        Me.BtnCancel.TabIndex = 2
        Me.BtnCancel.Text = "xBtnCancel"
        '
        'BtnOK
        '
        Me.BtnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOK.Location = New System.Drawing.Point(120, 16)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(96, 24)
        Me.BtnOK.TabIndex = 1
        Me.BtnOK.Text = "xOK"
        '
        'PnlRes1
        '
        Me.PnlRes1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlRes1.Location = New System.Drawing.Point(0, 0)
        Me.PnlRes1.Name = "PnlRes1"
        Me.PnlRes1.Size = New System.Drawing.Size(432, 285)
        Me.PnlRes1.TabIndex = 20
        Me.PnlRes1.Visible = False
        '
        'PnlRes2
        '
        Me.PnlRes2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlRes2.Location = New System.Drawing.Point(0, 0)
        Me.PnlRes2.Name = "PnlRes2"
        Me.PnlRes2.Size = New System.Drawing.Size(432, 285)
        Me.PnlRes2.TabIndex = 21
        Me.PnlRes2.Visible = False
        '
        'PnlRes3
        '
        Me.PnlRes3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlRes3.Location = New System.Drawing.Point(0, 0)
        Me.PnlRes3.Name = "PnlRes3"
        Me.PnlRes3.Size = New System.Drawing.Size(432, 285)
        Me.PnlRes3.TabIndex = 22
        Me.PnlRes3.Visible = False
        '
        'PnlMe
        '
        Me.PnlMe.Controls.Add(Me.TabControl1)
        Me.PnlMe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlMe.Location = New System.Drawing.Point(0, 0)
        Me.PnlMe.Name = "PnlMe"
        Me.PnlMe.Size = New System.Drawing.Size(432, 285)
        Me.PnlMe.TabIndex = 25
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(432, 285)
        Me.TabControl1.TabIndex = 19
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblFileName)
        Me.TabPage2.Controls.Add(Me.lblProgDate)
        Me.TabPage2.Controls.Add(Me.lblProdDate)
        Me.TabPage2.Controls.Add(Me.lblServiceInfo)
        Me.TabPage2.Controls.Add(Me.txtServiceInfo)
        Me.TabPage2.Controls.Add(Me.lblFileNameDesc)
        Me.TabPage2.Controls.Add(Me.lblProgDateDesc)
        Me.TabPage2.Controls.Add(Me.lblProdDateDesc)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(424, 259)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "xServiceInfo"
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Location = New System.Drawing.Point(160, 88)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(32, 13)
        Me.lblFileName.TabIndex = 7
        Me.lblFileName.Text = "{leer}"
        '
        'lblProgDate
        '
        Me.lblProgDate.AutoSize = True
        Me.lblProgDate.Location = New System.Drawing.Point(160, 56)
        Me.lblProgDate.Name = "lblProgDate"
        Me.lblProgDate.Size = New System.Drawing.Size(32, 13)
        Me.lblProgDate.TabIndex = 6
        Me.lblProgDate.Text = "{leer}"
        '
        'lblProdDate
        '
        Me.lblProdDate.AutoSize = True
        Me.lblProdDate.Location = New System.Drawing.Point(160, 24)
        Me.lblProdDate.Name = "lblProdDate"
        Me.lblProdDate.Size = New System.Drawing.Size(32, 13)
        Me.lblProdDate.TabIndex = 5
        Me.lblProdDate.Text = "{leer}"
        '
        'lblServiceInfo
        '
        Me.lblServiceInfo.AutoSize = True
        Me.lblServiceInfo.Location = New System.Drawing.Point(32, 120)
        Me.lblServiceInfo.Name = "lblServiceInfo"
        Me.lblServiceInfo.Size = New System.Drawing.Size(160, 13)
        Me.lblServiceInfo.TabIndex = 4
        Me.lblServiceInfo.Text = "xService Info (max 100 Zeichen)"
        '
        'txtServiceInfo
        '
        Me.txtServiceInfo.Location = New System.Drawing.Point(32, 136)
        Me.txtServiceInfo.MaxLength = 100
        Me.txtServiceInfo.Multiline = True
        Me.txtServiceInfo.Name = "txtServiceInfo"
        Me.txtServiceInfo.Size = New System.Drawing.Size(336, 88)
        Me.txtServiceInfo.TabIndex = 3
        '
        'lblFileNameDesc
        '
        Me.lblFileNameDesc.AutoSize = True
        Me.lblFileNameDesc.Location = New System.Drawing.Point(32, 88)
        Me.lblFileNameDesc.Name = "lblFileNameDesc"
        Me.lblFileNameDesc.Size = New System.Drawing.Size(104, 13)
        Me.lblFileNameDesc.TabIndex = 2
        Me.lblFileNameDesc.Text = "xProgramm Filename"
        '
        'lblProgDateDesc
        '
        Me.lblProgDateDesc.AutoSize = True
        Me.lblProgDateDesc.Location = New System.Drawing.Point(32, 56)
        Me.lblProgDateDesc.Name = "lblProgDateDesc"
        Me.lblProgDateDesc.Size = New System.Drawing.Size(99, 13)
        Me.lblProgDateDesc.TabIndex = 1
        Me.lblProgDateDesc.Text = "xProgrammierdatum"
        '
        'lblProdDateDesc
        '
        Me.lblProdDateDesc.AutoSize = True
        Me.lblProdDateDesc.Location = New System.Drawing.Point(32, 24)
        Me.lblProdDateDesc.Name = "lblProdDateDesc"
        Me.lblProdDateDesc.Size = New System.Drawing.Size(97, 13)
        Me.lblProdDateDesc.TabIndex = 0
        Me.lblProdDateDesc.Text = "xProduktionsdatum"
        '
        'PnlRes5
        '
        Me.PnlRes5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlRes5.Location = New System.Drawing.Point(0, 0)
        Me.PnlRes5.Name = "PnlRes5"
        Me.PnlRes5.Size = New System.Drawing.Size(432, 285)
        Me.PnlRes5.TabIndex = 24
        Me.PnlRes5.Visible = False
        '
        'PnlRes4
        '
        Me.PnlRes4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlRes4.Location = New System.Drawing.Point(0, 0)
        Me.PnlRes4.Name = "PnlRes4"
        Me.PnlRes4.Size = New System.Drawing.Size(432, 285)
        Me.PnlRes4.TabIndex = 23
        Me.PnlRes4.Visible = False
        '
        'frmExtraHW
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(432, 341)
        Me.Controls.Add(Me.PnlMe)
        Me.Controls.Add(Me.PnlRes5)
        Me.Controls.Add(Me.PnlRes4)
        Me.Controls.Add(Me.PnlRes3)
        Me.Controls.Add(Me.PnlRes2)
        Me.Controls.Add(Me.PnlRes1)
        Me.Controls.Add(Me.PanelButton)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExtraHW"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "xOptionen"
        Me.TopMost = True
        Me.PanelButton.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlMe.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class

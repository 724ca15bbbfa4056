Partial Class UCtrlNet
  Inherits System.Windows.Forms.UserControl

  '*********************************************************************************
  'Überschreibt Dispose, um die Komponentenliste zu bereinigen. 
  '*********************************************************************************
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  '*********************************************************************************
  'Erforderlich für den Windows Form-Designer 
  '*********************************************************************************
  Private components As System.ComponentModel.IContainer

  Friend WithEvents PanelMain As System.Windows.Forms.Panel
  Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
  Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
  Friend WithEvents PnlChart As System.Windows.Forms.Panel
  Friend WithEvents Splitter_X As System.Windows.Forms.Splitter
  Friend WithEvents PnlValues As System.Windows.Forms.Panel
  Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
  Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
  Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
  Friend WithEvents UCtrlLogConfig1 As HW4.uCtrlLogConfig
  Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
  Friend WithEvents UCtrlAw1 As HW4.uCtrlAw
  Friend WithEvents ImageListTrv As System.Windows.Forms.ImageList

  'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
  'Sie kann mit dem Windows Form-Designer geändert werden. 
  'Das Bearbeiten mit dem Code-Editor ist nicht möglich. 
  '*********************************************************************************
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCtrlNet))
    Me.PanelMain = New System.Windows.Forms.Panel
    Me.TabControl1 = New System.Windows.Forms.TabControl
    Me.TabPage1 = New System.Windows.Forms.TabPage
    Me.PnlChart = New System.Windows.Forms.Panel
    Me.Splitter_X = New System.Windows.Forms.Splitter
    Me.PnlValues = New System.Windows.Forms.Panel
    Me.TabPage2 = New System.Windows.Forms.TabPage
    Me.TabPage3 = New System.Windows.Forms.TabPage
    Me.TabPage4 = New System.Windows.Forms.TabPage
    Me.UCtrlLogConfig1 = New HW4.uCtrlLogConfig
    Me.TabPage5 = New System.Windows.Forms.TabPage
    Me.UCtrlAw1 = New HW4.uCtrlAw
    Me.ImageListTrv = New System.Windows.Forms.ImageList(Me.components)
    Me.PanelMain.SuspendLayout()
    Me.TabControl1.SuspendLayout()
    Me.TabPage1.SuspendLayout()
    Me.TabPage4.SuspendLayout()
    Me.TabPage5.SuspendLayout()
    Me.SuspendLayout()
    '
    'PanelMain
    '
    Me.PanelMain.Controls.Add(Me.TabControl1)
    Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PanelMain.Location = New System.Drawing.Point(0, 0)
    Me.PanelMain.Name = "PanelMain"
    Me.PanelMain.Size = New System.Drawing.Size(780, 564)
    Me.PanelMain.TabIndex = 0
    '
    'TabControl1
    '
    Me.TabControl1.Controls.Add(Me.TabPage1)
    Me.TabControl1.Controls.Add(Me.TabPage2)
    Me.TabControl1.Controls.Add(Me.TabPage3)
    Me.TabControl1.Controls.Add(Me.TabPage4)
    Me.TabControl1.Controls.Add(Me.TabPage5)
    Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TabControl1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TabControl1.Location = New System.Drawing.Point(0, 0)
    Me.TabControl1.Name = "TabControl1"
    Me.TabControl1.SelectedIndex = 0
    Me.TabControl1.Size = New System.Drawing.Size(780, 564)
    Me.TabControl1.TabIndex = 0
    '
    'TabPage1
    '
    Me.TabPage1.Controls.Add(Me.PnlChart)
    Me.TabPage1.Controls.Add(Me.Splitter_X)
    Me.TabPage1.Controls.Add(Me.PnlValues)
    Me.TabPage1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TabPage1.Location = New System.Drawing.Point(4, 25)
    Me.TabPage1.Name = "TabPage1"
    Me.TabPage1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
    Me.TabPage1.Size = New System.Drawing.Size(772, 535)
    Me.TabPage1.TabIndex = 0
    Me.TabPage1.Text = "$Messwerte"
    Me.TabPage1.UseVisualStyleBackColor = True
    '
    'PnlChart
    '
    Me.PnlChart.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PnlChart.Location = New System.Drawing.Point(0, 134)
    Me.PnlChart.Name = "PnlChart"
    Me.PnlChart.Size = New System.Drawing.Size(772, 401)
    Me.PnlChart.TabIndex = 0
    '
    'Splitter_X
    '
    Me.Splitter_X.BackColor = System.Drawing.SystemColors.ScrollBar
    Me.Splitter_X.Dock = System.Windows.Forms.DockStyle.Top
    Me.Splitter_X.Location = New System.Drawing.Point(0, 130)
    Me.Splitter_X.Name = "Splitter_X"
    Me.Splitter_X.Size = New System.Drawing.Size(772, 4)
    Me.Splitter_X.TabIndex = 67
    Me.Splitter_X.TabStop = False
    '
    'PnlValues
    '
    Me.PnlValues.BackColor = System.Drawing.Color.White
    Me.PnlValues.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.PnlValues.Dock = System.Windows.Forms.DockStyle.Top
    Me.PnlValues.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.PnlValues.Location = New System.Drawing.Point(0, 2)
    Me.PnlValues.Name = "PnlValues"
    Me.PnlValues.Size = New System.Drawing.Size(772, 128)
    Me.PnlValues.TabIndex = 66
    '
    'TabPage2
    '
    Me.TabPage2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TabPage2.Location = New System.Drawing.Point(4, 22)
    Me.TabPage2.Name = "TabPage2"
    Me.TabPage2.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
    Me.TabPage2.Size = New System.Drawing.Size(192, 74)
    Me.TabPage2.TabIndex = 1
    Me.TabPage2.Text = "$Visualization"
    Me.TabPage2.UseVisualStyleBackColor = True
    '
    'TabPage3
    '
    Me.TabPage3.Location = New System.Drawing.Point(4, 22)
    Me.TabPage3.Name = "TabPage3"
    Me.TabPage3.Size = New System.Drawing.Size(192, 74)
    Me.TabPage3.TabIndex = 2
    Me.TabPage3.Text = "$Adjust"
    Me.TabPage3.UseVisualStyleBackColor = True
    '
    'TabPage4
    '
    Me.TabPage4.Controls.Add(Me.UCtrlLogConfig1)
    Me.TabPage4.Location = New System.Drawing.Point(4, 22)
    Me.TabPage4.Name = "TabPage4"
    Me.TabPage4.Size = New System.Drawing.Size(192, 74)
    Me.TabPage4.TabIndex = 3
    Me.TabPage4.Text = "$Loggen"
    Me.TabPage4.UseVisualStyleBackColor = True
    '
    'UCtrlLogConfig1
    '
    Me.UCtrlLogConfig1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.UCtrlLogConfig1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
    Me.UCtrlLogConfig1.Location = New System.Drawing.Point(0, 0)
    Me.UCtrlLogConfig1.Margin = New System.Windows.Forms.Padding(4)
    Me.UCtrlLogConfig1.Name = "UCtrlLogConfig1"
    Me.UCtrlLogConfig1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
    Me.UCtrlLogConfig1.ReadOnlyMode = False
    Me.UCtrlLogConfig1.Size = New System.Drawing.Size(192, 74)
    Me.UCtrlLogConfig1.TabIndex = 0
    '
    'TabPage5
    '
    Me.TabPage5.Controls.Add(Me.UCtrlAw1)
    Me.TabPage5.Location = New System.Drawing.Point(4, 25)
    Me.TabPage5.Name = "TabPage5"
    Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage5.Size = New System.Drawing.Size(772, 535)
    Me.TabPage5.TabIndex = 4
    Me.TabPage5.Text = "$AwQuick"
    Me.TabPage5.UseVisualStyleBackColor = True
    '
    'UCtrlAw1
    '
    Me.UCtrlAw1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.UCtrlAw1.Location = New System.Drawing.Point(3, 3)
    Me.UCtrlAw1.Name = "UCtrlAw1"
    Me.UCtrlAw1.ReadOnlyMode = False
    Me.UCtrlAw1.Size = New System.Drawing.Size(766, 529)
    Me.UCtrlAw1.TabIndex = 0
    '
    'ImageListTrv
    '
    Me.ImageListTrv.ImageStream = CType(resources.GetObject("ImageListTrv.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ImageListTrv.TransparentColor = System.Drawing.Color.Transparent
    Me.ImageListTrv.Images.SetKeyName(0, "")
    Me.ImageListTrv.Images.SetKeyName(1, "")
    Me.ImageListTrv.Images.SetKeyName(2, "")
    Me.ImageListTrv.Images.SetKeyName(3, "")
    '
    'UCtrlNet
    '
    Me.AutoScroll = True
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.Controls.Add(Me.PanelMain)
    Me.Name = "UCtrlNet"
    Me.Padding = New System.Windows.Forms.Padding(0, 0, 4, 4)
    Me.Size = New System.Drawing.Size(784, 568)
    Me.PanelMain.ResumeLayout(False)
    Me.TabControl1.ResumeLayout(False)
    Me.TabPage1.ResumeLayout(False)
    Me.TabPage4.ResumeLayout(False)
    Me.TabPage5.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class

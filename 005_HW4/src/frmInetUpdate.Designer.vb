<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInetUpdate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.pbDlProgress = New System.Windows.Forms.ProgressBar()
        Me.btDl = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.cbDisableUpdateInfos = New System.Windows.Forms.CheckBox()
        Me.tlpButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.lblNewVersion = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.llReleaseNotes = New System.Windows.Forms.LinkLabel()
        Me.tlpButtons.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbDlProgress
        '
        Me.pbDlProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbDlProgress.Location = New System.Drawing.Point(12, 79)
        Me.pbDlProgress.Name = "pbDlProgress"
        Me.pbDlProgress.Size = New System.Drawing.Size(385, 27)
        Me.pbDlProgress.TabIndex = 0
        Me.pbDlProgress.Visible = False
        '
        'btDl
        '
        Me.btDl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btDl.AutoSize = True
        Me.btDl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btDl.Location = New System.Drawing.Point(92, 4)
        Me.btDl.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.btDl.MinimumSize = New System.Drawing.Size(90, 23)
        Me.btDl.Name = "btDl"
        Me.btDl.Size = New System.Drawing.Size(90, 23)
        Me.btDl.TabIndex = 1
        Me.btDl.Tag = "11"
        Me.btDl.Text = "$Herunterladen"
        Me.btDl.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btCancel.AutoSize = True
        Me.btCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btCancel.Location = New System.Drawing.Point(202, 4)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.btCancel.MinimumSize = New System.Drawing.Size(90, 23)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(90, 23)
        Me.btCancel.TabIndex = 1
        Me.btCancel.Tag = "12"
        Me.btCancel.Text = "$Abbrechen"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'cbDisableUpdateInfos
        '
        Me.cbDisableUpdateInfos.AutoSize = True
        Me.cbDisableUpdateInfos.Location = New System.Drawing.Point(12, 145)
        Me.cbDisableUpdateInfos.Name = "cbDisableUpdateInfos"
        Me.cbDisableUpdateInfos.Size = New System.Drawing.Size(251, 17)
        Me.cbDisableUpdateInfos.TabIndex = 2
        Me.cbDisableUpdateInfos.Tag = "13"
        Me.cbDisableUpdateInfos.Text = "$Update Benachrichtigung nicht mehr anzeigen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cbDisableUpdateInfos.UseVisualStyleBackColor = True
        '
        'tlpButtons
        '
        Me.tlpButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tlpButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpButtons.ColumnCount = 2
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpButtons.Controls.Add(Me.btDl, 0, 0)
        Me.tlpButtons.Controls.Add(Me.btCancel, 1, 0)
        Me.tlpButtons.Location = New System.Drawing.Point(12, 108)
        Me.tlpButtons.Name = "tlpButtons"
        Me.tlpButtons.RowCount = 1
        Me.tlpButtons.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpButtons.Size = New System.Drawing.Size(385, 31)
        Me.tlpButtons.TabIndex = 3
        '
        'lblNewVersion
        '
        Me.lblNewVersion.AutoSize = True
        Me.lblNewVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewVersion.Location = New System.Drawing.Point(13, 13)
        Me.lblNewVersion.Name = "lblNewVersion"
        Me.lblNewVersion.Size = New System.Drawing.Size(185, 20)
        Me.lblNewVersion.TabIndex = 4
        Me.lblNewVersion.Tag = "10"
        Me.lblNewVersion.Text = "$Neue Version verfügbar"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(3, 0)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(73, 29)
        Me.lblVersion.TabIndex = 4
        Me.lblVersion.Text = "$V3.2.1"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblVersion, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.llReleaseNotes, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 44)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(385, 29)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'llReleaseNotes
        '
        Me.llReleaseNotes.AutoSize = True
        Me.llReleaseNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llReleaseNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.llReleaseNotes.Location = New System.Drawing.Point(82, 0)
        Me.llReleaseNotes.Name = "llReleaseNotes"
        Me.llReleaseNotes.Size = New System.Drawing.Size(300, 29)
        Me.llReleaseNotes.TabIndex = 5
        Me.llReleaseNotes.TabStop = True
        Me.llReleaseNotes.Text = "[Release Notes]"
        Me.llReleaseNotes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.llReleaseNotes.Visible = False
        '
        'frmInetUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 168)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.lblNewVersion)
        Me.Controls.Add(Me.pbDlProgress)
        Me.Controls.Add(Me.tlpButtons)
        Me.Controls.Add(Me.cbDisableUpdateInfos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInetUpdate"
        Me.ShowIcon = False
        Me.Tag = "9"
        Me.Text = "$Internet Update"
        Me.tlpButtons.ResumeLayout(False)
        Me.tlpButtons.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbDlProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents btDl As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents cbDisableUpdateInfos As System.Windows.Forms.CheckBox
    Friend WithEvents tlpButtons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblNewVersion As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents llReleaseNotes As System.Windows.Forms.LinkLabel
End Class

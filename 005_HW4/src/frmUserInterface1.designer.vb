<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserInterface1
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserInterface1))
        Me.Pic1_1 = New System.Windows.Forms.PictureBox
        Me.Pic1_2 = New System.Windows.Forms.PictureBox
        Me.Pic1_0 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CkBx1 = New System.Windows.Forms.CheckBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.lblHW4_Type = New System.Windows.Forms.Label
        Me.lblCCr = New System.Windows.Forms.Label
        Me.lblVers = New System.Windows.Forms.Label
        Me.LblWarning = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        CType(Me.Pic1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pic1_0.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pic1_1
        '
        Me.Pic1_1.BackColor = System.Drawing.Color.Transparent
        Me.Pic1_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pic1_1.ErrorImage = Nothing
        Me.Pic1_1.InitialImage = Nothing
        Me.Pic1_1.Location = New System.Drawing.Point(487, 16)
        Me.Pic1_1.Name = "Pic1_1"
        Me.Pic1_1.Size = New System.Drawing.Size(71, 74)
        Me.Pic1_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic1_1.TabIndex = 16
        Me.Pic1_1.TabStop = False
        '
        'Pic1_2
        '
        Me.Pic1_2.BackColor = System.Drawing.Color.Transparent
        Me.Pic1_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pic1_2.ErrorImage = Nothing
        Me.Pic1_2.InitialImage = Nothing
        Me.Pic1_2.Location = New System.Drawing.Point(564, 16)
        Me.Pic1_2.Name = "Pic1_2"
        Me.Pic1_2.Size = New System.Drawing.Size(194, 74)
        Me.Pic1_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic1_2.TabIndex = 17
        Me.Pic1_2.TabStop = False
        '
        'Pic1_0
        '
        Me.Pic1_0.BackColor = System.Drawing.Color.White
        Me.Pic1_0.BackgroundImage = CType(resources.GetObject("Pic1_0.BackgroundImage"), System.Drawing.Image)
        Me.Pic1_0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Pic1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pic1_0.Controls.Add(Me.Panel1)
        Me.Pic1_0.Controls.Add(Me.Pic1_2)
        Me.Pic1_0.Controls.Add(Me.CkBx1)
        Me.Pic1_0.Controls.Add(Me.Pic1_1)
        Me.Pic1_0.Controls.Add(Me.Button6)
        Me.Pic1_0.Controls.Add(Me.Button5)
        Me.Pic1_0.Controls.Add(Me.Button4)
        Me.Pic1_0.Controls.Add(Me.Button2)
        Me.Pic1_0.Controls.Add(Me.Button1)
        Me.Pic1_0.Controls.Add(Me.lblHW4_Type)
        Me.Pic1_0.Controls.Add(Me.lblCCr)
        Me.Pic1_0.Controls.Add(Me.lblVers)
        Me.Pic1_0.Controls.Add(Me.LblWarning)
        Me.Pic1_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pic1_0.Location = New System.Drawing.Point(0, 0)
        Me.Pic1_0.Name = "Pic1_0"
        Me.Pic1_0.Size = New System.Drawing.Size(769, 558)
        Me.Pic1_0.TabIndex = 19
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(767, 132)
        Me.Panel1.TabIndex = 29
        '
        'CkBx1
        '
        Me.CkBx1.AutoSize = True
        Me.CkBx1.BackColor = System.Drawing.Color.Transparent
        Me.CkBx1.ForeColor = System.Drawing.Color.Gray
        Me.CkBx1.Location = New System.Drawing.Point(36, 531)
        Me.CkBx1.Name = "CkBx1"
        Me.CkBx1.Size = New System.Drawing.Size(57, 17)
        Me.CkBx1.TabIndex = 28
        Me.CkBx1.Text = "CkBx1"
        Me.CkBx1.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Transparent
        Me.Button6.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Gray
        Me.Button6.Location = New System.Drawing.Point(242, 375)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(388, 32)
        Me.Button6.TabIndex = 27
        Me.Button6.Text = "$Beenden"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Transparent
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Gray
        Me.Button5.Location = New System.Drawing.Point(242, 325)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(388, 32)
        Me.Button5.TabIndex = 26
        Me.Button5.Text = "$Hilfe"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Gray
        Me.Button4.Location = New System.Drawing.Point(242, 275)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(388, 32)
        Me.Button4.TabIndex = 25
        Me.Button4.Text = "$Registieren"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Gray
        Me.Button2.Location = New System.Drawing.Point(242, 225)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(388, 32)
        Me.Button2.TabIndex = 23
        Me.Button2.Text = "$Berechnungen"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Gray
        Me.Button1.Location = New System.Drawing.Point(242, 175)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(388, 32)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "$Start HW4"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'lblHW4_Type
        '
        Me.lblHW4_Type.BackColor = System.Drawing.Color.Transparent
        Me.lblHW4_Type.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHW4_Type.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblHW4_Type.Location = New System.Drawing.Point(186, 80)
        Me.lblHW4_Type.Name = "lblHW4_Type"
        Me.lblHW4_Type.Size = New System.Drawing.Size(264, 24)
        Me.lblHW4_Type.TabIndex = 1
        Me.lblHW4_Type.Text = "Professional"
        '
        'lblCCr
        '
        Me.lblCCr.BackColor = System.Drawing.Color.Transparent
        Me.lblCCr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCCr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblCCr.Location = New System.Drawing.Point(496, 216)
        Me.lblCCr.Name = "lblCCr"
        Me.lblCCr.Size = New System.Drawing.Size(248, 16)
        Me.lblCCr.TabIndex = 3
        Me.lblCCr.Text = "."
        '
        'lblVers
        '
        Me.lblVers.BackColor = System.Drawing.Color.Transparent
        Me.lblVers.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVers.ForeColor = System.Drawing.Color.Gray
        Me.lblVers.Location = New System.Drawing.Point(406, 531)
        Me.lblVers.Name = "lblVers"
        Me.lblVers.Size = New System.Drawing.Size(230, 16)
        Me.lblVers.TabIndex = 2
        Me.lblVers.Text = "Version x.x.xxx"
        Me.lblVers.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblWarning
        '
        Me.LblWarning.BackColor = System.Drawing.Color.Transparent
        Me.LblWarning.Font = New System.Drawing.Font("Arial", 9.5!, System.Drawing.FontStyle.Bold)
        Me.LblWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblWarning.Location = New System.Drawing.Point(74, 450)
        Me.LblWarning.Name = "LblWarning"
        Me.LblWarning.Size = New System.Drawing.Size(556, 72)
        Me.LblWarning.TabIndex = 20
        Me.LblWarning.Text = "Hinweis auf ........"
        Me.LblWarning.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = """BRASATRA HW4 Dateien|*.txt,*.XLs"""
        '
        'frmUserInterface1
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Button6
        Me.ClientSize = New System.Drawing.Size(770, 560)
        Me.Controls.Add(Me.Pic1_0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserInterface1"
        Me.Opacity = 0
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " HW4"
        CType(Me.Pic1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic1_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pic1_0.ResumeLayout(False)
        Me.Pic1_0.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents CkBx1 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Pic1_1 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic1_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic1_0 As System.Windows.Forms.Panel
    Friend WithEvents lblVers As System.Windows.Forms.Label
    Friend WithEvents lblCCr As System.Windows.Forms.Label
    Friend WithEvents LblWarning As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblHW4_Type As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
#End Region
End Class

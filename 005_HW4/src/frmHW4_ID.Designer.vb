<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHW4_ID
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents txtSnr As System.Windows.Forms.TextBox
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtcompany As System.Windows.Forms.TextBox
    Friend WithEvents LblCompany As System.Windows.Forms.Label
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents lblTel As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents lblMail As System.Windows.Forms.Label
    Friend WithEvents txtMail As System.Windows.Forms.TextBox
    Friend WithEvents lblTown As System.Windows.Forms.Label
    Friend WithEvents txtTown As System.Windows.Forms.TextBox
    Friend WithEvents CkBOnlineReg As System.Windows.Forms.CheckBox
    Friend WithEvents lblMain2 As System.Windows.Forms.Label
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LLZ As System.Windows.Forms.LinkLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHW4_ID))
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtcompany = New System.Windows.Forms.TextBox()
        Me.LblCompany = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblMain2 = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.lblTel = New System.Windows.Forms.Label()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.lblMail = New System.Windows.Forms.Label()
        Me.txtMail = New System.Windows.Forms.TextBox()
        Me.lblTown = New System.Windows.Forms.Label()
        Me.txtTown = New System.Windows.Forms.TextBox()
        Me.CkBOnlineReg = New System.Windows.Forms.CheckBox()
        Me.lblMain = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.txtSnr = New System.Windows.Forms.TextBox()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.lblID = New System.Windows.Forms.Label()
        Me.LLZ = New System.Windows.Forms.LinkLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.White
        Me.btnNext.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Location = New System.Drawing.Point(232, 338)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(96, 24)
        Me.btnNext.TabIndex = 10
        Me.btnNext.Text = "xWeiter >"
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(336, 338)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "xAbbrechen"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.Color.White
        Me.btnHelp.Location = New System.Drawing.Point(440, 338)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 13
        Me.btnHelp.Text = "xHilfe"
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(24, 48)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(160, 20)
        Me.txtName.TabIndex = 4
        Me.txtName.Text = "Hans Muster xxx"
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Black
        Me.lblName.Location = New System.Drawing.Point(24, 32)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(152, 16)
        Me.lblName.TabIndex = 10
        Me.lblName.Text = "xName / xVorname"
        '
        'txtcompany
        '
        Me.txtcompany.Location = New System.Drawing.Point(24, 88)
        Me.txtcompany.Name = "txtcompany"
        Me.txtcompany.Size = New System.Drawing.Size(160, 20)
        Me.txtcompany.TabIndex = 5
        Me.txtcompany.Text = "xBRASATRA AG"
        '
        'LblCompany
        '
        Me.LblCompany.BackColor = System.Drawing.Color.Transparent
        Me.LblCompany.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCompany.ForeColor = System.Drawing.Color.Black
        Me.LblCompany.Location = New System.Drawing.Point(24, 72)
        Me.LblCompany.Name = "LblCompany"
        Me.LblCompany.Size = New System.Drawing.Size(176, 16)
        Me.LblCompany.TabIndex = 12
        Me.LblCompany.Text = "xFirma"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        Me.Panel1.Controls.Add(Me.lblMain2)
        Me.Panel1.Controls.Add(Me.lblCountry)
        Me.Panel1.Controls.Add(Me.txtCountry)
        Me.Panel1.Controls.Add(Me.lblTel)
        Me.Panel1.Controls.Add(Me.txtTel)
        Me.Panel1.Controls.Add(Me.lblMail)
        Me.Panel1.Controls.Add(Me.txtMail)
        Me.Panel1.Controls.Add(Me.lblTown)
        Me.Panel1.Controls.Add(Me.txtTown)
        Me.Panel1.Controls.Add(Me.lblName)
        Me.Panel1.Controls.Add(Me.txtName)
        Me.Panel1.Controls.Add(Me.txtcompany)
        Me.Panel1.Controls.Add(Me.LblCompany)
        Me.Panel1.Location = New System.Drawing.Point(-1, 162)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(564, 160)
        Me.Panel1.TabIndex = 4
        '
        'lblMain2
        '
        Me.lblMain2.BackColor = System.Drawing.Color.Transparent
        Me.lblMain2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMain2.ForeColor = System.Drawing.Color.Gray
        Me.lblMain2.Location = New System.Drawing.Point(24, 8)
        Me.lblMain2.Name = "lblMain2"
        Me.lblMain2.Size = New System.Drawing.Size(504, 20)
        Me.lblMain2.TabIndex = 26
        Me.lblMain2.Text = "xBitte geben Sie Ihren Namen und den Namen Ihrer Firma ein"
        '
        'lblCountry
        '
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.ForeColor = System.Drawing.Color.Black
        Me.lblCountry.Location = New System.Drawing.Point(376, 72)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(152, 16)
        Me.lblCountry.TabIndex = 22
        Me.lblCountry.Text = "xLand"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(376, 88)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(160, 20)
        Me.txtCountry.TabIndex = 7
        Me.txtCountry.Text = "xSchweiz"
        '
        'lblTel
        '
        Me.lblTel.BackColor = System.Drawing.Color.Transparent
        Me.lblTel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTel.ForeColor = System.Drawing.Color.Gray
        Me.lblTel.Location = New System.Drawing.Point(24, 112)
        Me.lblTel.Name = "lblTel"
        Me.lblTel.Size = New System.Drawing.Size(152, 16)
        Me.lblTel.TabIndex = 20
        Me.lblTel.Text = "xTelefon"
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(24, 128)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(160, 20)
        Me.txtTel.TabIndex = 8
        Me.txtTel.Text = "00000000000"
        '
        'lblMail
        '
        Me.lblMail.BackColor = System.Drawing.Color.Transparent
        Me.lblMail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMail.ForeColor = System.Drawing.Color.Gray
        Me.lblMail.Location = New System.Drawing.Point(208, 112)
        Me.lblMail.Name = "lblMail"
        Me.lblMail.Size = New System.Drawing.Size(152, 16)
        Me.lblMail.TabIndex = 18
        Me.lblMail.Text = "xE-Mail"
        '
        'txtMail
        '
        Me.txtMail.Location = New System.Drawing.Point(208, 128)
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(328, 20)
        Me.txtMail.TabIndex = 9
        Me.txtMail.Text = "@@"
        '
        'lblTown
        '
        Me.lblTown.BackColor = System.Drawing.Color.Transparent
        Me.lblTown.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTown.ForeColor = System.Drawing.Color.Gray
        Me.lblTown.Location = New System.Drawing.Point(208, 72)
        Me.lblTown.Name = "lblTown"
        Me.lblTown.Size = New System.Drawing.Size(152, 16)
        Me.lblTown.TabIndex = 14
        Me.lblTown.Text = "xPostleitzahl/ Ort"
        '
        'txtTown
        '
        Me.txtTown.Location = New System.Drawing.Point(208, 88)
        Me.txtTown.Name = "txtTown"
        Me.txtTown.Size = New System.Drawing.Size(160, 20)
        Me.txtTown.TabIndex = 6
        Me.txtTown.Text = "8000 Musterdorf"
        '
        'CkBOnlineReg
        '
        Me.CkBOnlineReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkBOnlineReg.Location = New System.Drawing.Point(24, 338)
        Me.CkBOnlineReg.Name = "CkBOnlineReg"
        Me.CkBOnlineReg.Size = New System.Drawing.Size(200, 24)
        Me.CkBOnlineReg.TabIndex = 12
        Me.CkBOnlineReg.Text = "xOnline registrieren"
        '
        'lblMain
        '
        Me.lblMain.BackColor = System.Drawing.Color.Transparent
        Me.lblMain.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMain.ForeColor = System.Drawing.Color.White
        Me.lblMain.Location = New System.Drawing.Point(204, 9)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Size = New System.Drawing.Size(344, 25)
        Me.lblMain.TabIndex = 21
        Me.lblMain.Text = "xProduktnummer und Benutzer-ID"
        Me.lblMain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtId
        '
        Me.txtId.BackColor = System.Drawing.Color.White
        Me.txtId.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtId.ForeColor = System.Drawing.Color.Green
        Me.txtId.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtId.Location = New System.Drawing.Point(136, 125)
        Me.txtId.MaxLength = 6
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(32, 22)
        Me.txtId.TabIndex = 1
        Me.txtId.Text = "99"
        Me.txtId.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSnr
        '
        Me.txtSnr.BackColor = System.Drawing.Color.White
        Me.txtSnr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSnr.ForeColor = System.Drawing.Color.Green
        Me.txtSnr.Location = New System.Drawing.Point(176, 125)
        Me.txtSnr.Name = "txtSnr"
        Me.txtSnr.Size = New System.Drawing.Size(72, 22)
        Me.txtSnr.TabIndex = 2
        Me.txtSnr.Text = "12345678"
        Me.txtSnr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtKey
        '
        Me.txtKey.BackColor = System.Drawing.Color.White
        Me.txtKey.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKey.ForeColor = System.Drawing.Color.Green
        Me.txtKey.Location = New System.Drawing.Point(256, 125)
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New System.Drawing.Size(48, 22)
        Me.txtKey.TabIndex = 3
        Me.txtKey.Text = "1234"
        Me.txtKey.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblID
        '
        Me.lblID.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.ForeColor = System.Drawing.Color.Black
        Me.lblID.Location = New System.Drawing.Point(24, 129)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(104, 16)
        Me.lblID.TabIndex = 26
        Me.lblID.Text = "xHW4 ID-Nr.:"
        Me.lblID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LLZ
        '
        Me.LLZ.Location = New System.Drawing.Point(312, 128)
        Me.LLZ.Name = "LLZ"
        Me.LLZ.Size = New System.Drawing.Size(80, 16)
        Me.LLZ.TabIndex = 27
        Me.LLZ.TabStop = True
        Me.LLZ.Text = "Lizenz"
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(560, 96)
        Me.Panel2.TabIndex = 28
        '
        'frmHW4_ID
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(560, 377)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.LLZ)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.lblMain)
        Me.Controls.Add(Me.CkBOnlineReg)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.txtId)
        Me.Controls.Add(Me.txtSnr)
        Me.Controls.Add(Me.txtKey)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHW4_ID"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "x HW4 Registrierung"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

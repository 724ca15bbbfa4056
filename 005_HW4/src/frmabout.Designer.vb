<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmabout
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

    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents LblIDAnsw As System.Windows.Forms.Label
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents lblNameAnsw As System.Windows.Forms.Label
    Friend WithEvents LblName As System.Windows.Forms.Label
    Friend WithEvents Lbl_Type As System.Windows.Forms.Label
    Friend WithEvents LblC As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTranslated As System.Windows.Forms.Label
    Friend WithEvents LblVers As System.Windows.Forms.Label

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmabout))
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.LblIDAnsw = New System.Windows.Forms.Label()
        Me.lblID = New System.Windows.Forms.Label()
        Me.lblNameAnsw = New System.Windows.Forms.Label()
        Me.LblVers = New System.Windows.Forms.Label()
        Me.LblName = New System.Windows.Forms.Label()
        Me.Lbl_Type = New System.Windows.Forms.Label()
        Me.LblC = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTranslated = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'BtnOK
        '
        Me.BtnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnOK.Location = New System.Drawing.Point(473, 275)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(87, 24)
        Me.BtnOK.TabIndex = 6
        Me.BtnOK.Text = "xOK"
        '
        'LblIDAnsw
        '
        Me.LblIDAnsw.AutoSize = True
        Me.LblIDAnsw.BackColor = System.Drawing.Color.Transparent
        Me.LblIDAnsw.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIDAnsw.ForeColor = System.Drawing.Color.Gray
        Me.LblIDAnsw.Location = New System.Drawing.Point(226, 283)
        Me.LblIDAnsw.Name = "LblIDAnsw"
        Me.LblIDAnsw.Size = New System.Drawing.Size(109, 14)
        Me.LblIDAnsw.TabIndex = 5
        Me.LblIDAnsw.Text = "x99 12345678 12345"
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.BackColor = System.Drawing.Color.Transparent
        Me.lblID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.ForeColor = System.Drawing.Color.Gray
        Me.lblID.Location = New System.Drawing.Point(10, 283)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(102, 14)
        Me.lblID.TabIndex = 4
        Me.lblID.Text = "xHW4 ID-Mummer:"
        '
        'lblNameAnsw
        '
        Me.lblNameAnsw.AutoSize = True
        Me.lblNameAnsw.BackColor = System.Drawing.Color.Transparent
        Me.lblNameAnsw.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameAnsw.ForeColor = System.Drawing.Color.Gray
        Me.lblNameAnsw.Location = New System.Drawing.Point(226, 267)
        Me.lblNameAnsw.Name = "lblNameAnsw"
        Me.lblNameAnsw.Size = New System.Drawing.Size(76, 14)
        Me.lblNameAnsw.TabIndex = 3
        Me.lblNameAnsw.Text = "xMuster Peter"
        '
        'LblVers
        '
        Me.LblVers.BackColor = System.Drawing.Color.White
        Me.LblVers.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVers.Location = New System.Drawing.Point(1, 161)
        Me.LblVers.Name = "LblVers"
        Me.LblVers.Size = New System.Drawing.Size(565, 24)
        Me.LblVers.TabIndex = 2
        Me.LblVers.Text = "xxxx"
        Me.LblVers.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblName
        '
        Me.LblName.AutoSize = True
        Me.LblName.BackColor = System.Drawing.Color.Transparent
        Me.LblName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblName.ForeColor = System.Drawing.Color.Gray
        Me.LblName.Location = New System.Drawing.Point(10, 267)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(189, 14)
        Me.LblName.TabIndex = 1
        Me.LblName.Text = "xDieses Produkt wurde lizenziert für:"
        '
        'Lbl_Type
        '
        Me.Lbl_Type.BackColor = System.Drawing.Color.White
        Me.Lbl_Type.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Type.Location = New System.Drawing.Point(1, 133)
        Me.Lbl_Type.Name = "Lbl_Type"
        Me.Lbl_Type.Size = New System.Drawing.Size(565, 24)
        Me.Lbl_Type.TabIndex = 0
        Me.Lbl_Type.Text = "xxxx"
        Me.Lbl_Type.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblC
        '
        Me.LblC.BackColor = System.Drawing.Color.Transparent
        Me.LblC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblC.Location = New System.Drawing.Point(1, 189)
        Me.LblC.Name = "LblC"
        Me.LblC.Size = New System.Drawing.Size(565, 24)
        Me.LblC.TabIndex = 1
        Me.LblC.Text = "xxxx"
        Me.LblC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(568, 96)
        Me.Panel1.TabIndex = 7
        '
        'lblTranslated
        '
        Me.lblTranslated.BackColor = System.Drawing.Color.Transparent
        Me.lblTranslated.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTranslated.Location = New System.Drawing.Point(1, 217)
        Me.lblTranslated.Name = "lblTranslated"
        Me.lblTranslated.Size = New System.Drawing.Size(565, 24)
        Me.lblTranslated.TabIndex = 1
        Me.lblTranslated.Text = "translated by XXXXXX"
        Me.lblTranslated.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmabout
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.BtnOK
        Me.ClientSize = New System.Drawing.Size(568, 313)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.LblIDAnsw)
        Me.Controls.Add(Me.Lbl_Type)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.lblTranslated)
        Me.Controls.Add(Me.LblC)
        Me.Controls.Add(Me.lblNameAnsw)
        Me.Controls.Add(Me.LblName)
        Me.Controls.Add(Me.LblVers)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmabout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

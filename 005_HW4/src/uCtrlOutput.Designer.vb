Partial Class uCtrlOutput
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbProbe As System.Windows.Forms.ComboBox
    Friend WithEvents rbHumi As System.Windows.Forms.RadioButton
    Friend WithEvents rbTemp As System.Windows.Forms.RadioButton
    Friend WithEvents rbCalc As System.Windows.Forms.RadioButton
    Friend WithEvents txtLow As System.Windows.Forms.TextBox
    Friend WithEvents txtHigh As System.Windows.Forms.TextBox
    Friend WithEvents lblMessgroesse As System.Windows.Forms.Label
    Friend WithEvents lblEndstufe As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblBereich As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblBereich = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.lblEndstufe = New System.Windows.Forms.Label
        Me.lblMessgroesse = New System.Windows.Forms.Label
        Me.txtHigh = New System.Windows.Forms.TextBox
        Me.txtLow = New System.Windows.Forms.TextBox
        Me.rbCalc = New System.Windows.Forms.RadioButton
        Me.rbTemp = New System.Windows.Forms.RadioButton
        Me.rbHumi = New System.Windows.Forms.RadioButton
        Me.cbProbe = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblBereich)
        Me.GroupBox1.Controls.Add(Me.lblType)
        Me.GroupBox1.Controls.Add(Me.lblEndstufe)
        Me.GroupBox1.Controls.Add(Me.lblMessgroesse)
        Me.GroupBox1.Controls.Add(Me.txtHigh)
        Me.GroupBox1.Controls.Add(Me.txtLow)
        Me.GroupBox1.Controls.Add(Me.rbCalc)
        Me.GroupBox1.Controls.Add(Me.rbTemp)
        Me.GroupBox1.Controls.Add(Me.rbHumi)
        Me.GroupBox1.Controls.Add(Me.cbProbe)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 264)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lblBereich
        '
        Me.lblBereich.BackColor = System.Drawing.Color.Transparent
        Me.lblBereich.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBereich.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBereich.ForeColor = System.Drawing.Color.Navy
        Me.lblBereich.Location = New System.Drawing.Point(16, 202)
        Me.lblBereich.Name = "lblBereich"
        Me.lblBereich.Size = New System.Drawing.Size(152, 20)
        Me.lblBereich.TabIndex = 12
        Me.lblBereich.Text = "$Ausgangsbereich"
        Me.lblBereich.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblType
        '
        Me.lblType.BackColor = System.Drawing.Color.Transparent
        Me.lblType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.ForeColor = System.Drawing.Color.Navy
        Me.lblType.Location = New System.Drawing.Point(184, 176)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(208, 20)
        Me.lblType.TabIndex = 11
        Me.lblType.Text = "$0..1V"
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEndstufe
        '
        Me.lblEndstufe.BackColor = System.Drawing.Color.Transparent
        Me.lblEndstufe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEndstufe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndstufe.ForeColor = System.Drawing.Color.Navy
        Me.lblEndstufe.Location = New System.Drawing.Point(16, 176)
        Me.lblEndstufe.Name = "lblEndstufe"
        Me.lblEndstufe.Size = New System.Drawing.Size(152, 20)
        Me.lblEndstufe.TabIndex = 9
        Me.lblEndstufe.Text = "$Endstufe"
        Me.lblEndstufe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMessgroesse
        '
        Me.lblMessgroesse.BackColor = System.Drawing.Color.Transparent
        Me.lblMessgroesse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMessgroesse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessgroesse.ForeColor = System.Drawing.Color.Navy
        Me.lblMessgroesse.Location = New System.Drawing.Point(16, 34)
        Me.lblMessgroesse.Name = "lblMessgroesse"
        Me.lblMessgroesse.Size = New System.Drawing.Size(160, 16)
        Me.lblMessgroesse.TabIndex = 6
        Me.lblMessgroesse.Text = "$Messgrösse wählen:"
        Me.lblMessgroesse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHigh
        '
        Me.txtHigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHigh.Location = New System.Drawing.Point(232, 200)
        Me.txtHigh.MaxLength = 5
        Me.txtHigh.Name = "txtHigh"
        Me.txtHigh.Size = New System.Drawing.Size(40, 22)
        Me.txtHigh.TabIndex = 5
        Me.txtHigh.Text = "100"
        '
        'txtLow
        '
        Me.txtLow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLow.Location = New System.Drawing.Point(184, 200)
        Me.txtLow.MaxLength = 5
        Me.txtLow.Name = "txtLow"
        Me.txtLow.Size = New System.Drawing.Size(40, 22)
        Me.txtLow.TabIndex = 4
        Me.txtLow.Text = "0"
        '
        'rbCalc
        '
        Me.rbCalc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCalc.ForeColor = System.Drawing.Color.Navy
        Me.rbCalc.Location = New System.Drawing.Point(184, 104)
        Me.rbCalc.Name = "rbCalc"
        Me.rbCalc.Size = New System.Drawing.Size(208, 20)
        Me.rbCalc.TabIndex = 3
        Me.rbCalc.Text = "$Berechnung"
        '
        'rbTemp
        '
        Me.rbTemp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTemp.ForeColor = System.Drawing.Color.Navy
        Me.rbTemp.Location = New System.Drawing.Point(184, 84)
        Me.rbTemp.Name = "rbTemp"
        Me.rbTemp.Size = New System.Drawing.Size(208, 20)
        Me.rbTemp.TabIndex = 2
        Me.rbTemp.Text = "$Temperatur"
        '
        'rbHumi
        '
        Me.rbHumi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbHumi.ForeColor = System.Drawing.Color.Navy
        Me.rbHumi.Location = New System.Drawing.Point(184, 64)
        Me.rbHumi.Name = "rbHumi"
        Me.rbHumi.Size = New System.Drawing.Size(208, 20)
        Me.rbHumi.TabIndex = 1
        Me.rbHumi.Text = "$Feuchte / Analoger Messwert"
        '
        'cbProbe
        '
        Me.cbProbe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProbe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbProbe.Items.AddRange(New Object() {"$Fühler 1", "$Fühler 2", "$Fühler 3", "$Fühler 4", "$Formel Interpreter"})
        Me.cbProbe.Location = New System.Drawing.Point(184, 32)
        Me.cbProbe.Name = "cbProbe"
        Me.cbProbe.Size = New System.Drawing.Size(200, 24)
        Me.cbProbe.TabIndex = 0
        '
        'uCtrlOutput
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Controls.Add(Me.GroupBox1)
        Me.Location = New System.Drawing.Point(176, 24)
        Me.Name = "uCtrlOutput"
        Me.Size = New System.Drawing.Size(400, 264)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

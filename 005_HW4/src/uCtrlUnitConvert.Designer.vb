<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uCtrlUnitConvert
    Inherits System.Windows.Forms.UserControl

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
        Me.cbConversionType = New System.Windows.Forms.ComboBox()
        Me.tbInputValue = New System.Windows.Forms.TextBox()
        Me.cbInputUnit = New System.Windows.Forms.ComboBox()
        Me.tbOutputValue = New System.Windows.Forms.TextBox()
        Me.cbOutputUnit = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblInputValueTitle = New System.Windows.Forms.Label()
        Me.lblInputUnitTitle = New System.Windows.Forms.Label()
        Me.lblOutputValueTitle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTypeTitle = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbConversionType
        '
        Me.cbConversionType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cbConversionType, 2)
        Me.cbConversionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConversionType.FormattingEnabled = True
        Me.cbConversionType.Location = New System.Drawing.Point(3, 36)
        Me.cbConversionType.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbConversionType.Name = "cbConversionType"
        Me.cbConversionType.Size = New System.Drawing.Size(357, 24)
        Me.cbConversionType.TabIndex = 0
        '
        'tbInputValue
        '
        Me.tbInputValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbInputValue.Location = New System.Drawing.Point(3, 97)
        Me.tbInputValue.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tbInputValue.Name = "tbInputValue"
        Me.tbInputValue.Size = New System.Drawing.Size(175, 22)
        Me.tbInputValue.TabIndex = 1
        '
        'cbInputUnit
        '
        Me.cbInputUnit.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbInputUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbInputUnit.FormattingEnabled = True
        Me.cbInputUnit.Location = New System.Drawing.Point(184, 98)
        Me.cbInputUnit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbInputUnit.Name = "cbInputUnit"
        Me.cbInputUnit.Size = New System.Drawing.Size(176, 24)
        Me.cbInputUnit.TabIndex = 0
        '
        'tbOutputValue
        '
        Me.tbOutputValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbOutputValue.Location = New System.Drawing.Point(3, 160)
        Me.tbOutputValue.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tbOutputValue.Name = "tbOutputValue"
        Me.tbOutputValue.Size = New System.Drawing.Size(175, 22)
        Me.tbOutputValue.TabIndex = 1
        '
        'cbOutputUnit
        '
        Me.cbOutputUnit.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbOutputUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOutputUnit.FormattingEnabled = True
        Me.cbOutputUnit.Location = New System.Drawing.Point(184, 161)
        Me.cbOutputUnit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbOutputUnit.Name = "cbOutputUnit"
        Me.cbOutputUnit.Size = New System.Drawing.Size(176, 24)
        Me.cbOutputUnit.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cbConversionType, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tbOutputValue, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.tbInputValue, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cbOutputUnit, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cbInputUnit, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblInputValueTitle, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblInputUnitTitle, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOutputValueTitle, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTypeTitle, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(363, 188)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'lblInputValueTitle
        '
        Me.lblInputValueTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInputValueTitle.AutoSize = True
        Me.lblInputValueTitle.Location = New System.Drawing.Point(3, 77)
        Me.lblInputValueTitle.Name = "lblInputValueTitle"
        Me.lblInputValueTitle.Size = New System.Drawing.Size(175, 16)
        Me.lblInputValueTitle.TabIndex = 2
        Me.lblInputValueTitle.Tag = "3"
        Me.lblInputValueTitle.Text = "$Input"
        '
        'lblInputUnitTitle
        '
        Me.lblInputUnitTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInputUnitTitle.AutoSize = True
        Me.lblInputUnitTitle.Location = New System.Drawing.Point(184, 77)
        Me.lblInputUnitTitle.Name = "lblInputUnitTitle"
        Me.lblInputUnitTitle.Size = New System.Drawing.Size(176, 16)
        Me.lblInputUnitTitle.TabIndex = 3
        Me.lblInputUnitTitle.Tag = "5"
        Me.lblInputUnitTitle.Text = "$Input unit"
        '
        'lblOutputValueTitle
        '
        Me.lblOutputValueTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutputValueTitle.AutoSize = True
        Me.lblOutputValueTitle.Location = New System.Drawing.Point(3, 139)
        Me.lblOutputValueTitle.Name = "lblOutputValueTitle"
        Me.lblOutputValueTitle.Size = New System.Drawing.Size(175, 16)
        Me.lblOutputValueTitle.TabIndex = 2
        Me.lblOutputValueTitle.Tag = "4"
        Me.lblOutputValueTitle.Text = "$Conversion"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(184, 139)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Tag = "6"
        Me.Label4.Text = "$Conversion unit"
        '
        'lblTypeTitle
        '
        Me.lblTypeTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTypeTitle.AutoSize = True
        Me.lblTypeTitle.Location = New System.Drawing.Point(3, 15)
        Me.lblTypeTitle.Name = "lblTypeTitle"
        Me.lblTypeTitle.Size = New System.Drawing.Size(175, 16)
        Me.lblTypeTitle.TabIndex = 2
        Me.lblTypeTitle.Tag = "2"
        Me.lblTypeTitle.Text = "$Conversion type"
        '
        'uCtrlUnitConvert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "uCtrlUnitConvert"
        Me.Size = New System.Drawing.Size(363, 188)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbConversionType As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbOutputValue As System.Windows.Forms.TextBox
    Friend WithEvents tbInputValue As System.Windows.Forms.TextBox
    Friend WithEvents cbOutputUnit As System.Windows.Forms.ComboBox
    Friend WithEvents cbInputUnit As System.Windows.Forms.ComboBox
    Friend WithEvents lblInputValueTitle As System.Windows.Forms.Label
    Friend WithEvents lblInputUnitTitle As System.Windows.Forms.Label
    Friend WithEvents lblOutputValueTitle As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTypeTitle As System.Windows.Forms.Label

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOPC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOPC))
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SlikServer1 = New NDI.SLIKDA.Interop.SLIKServer
        CType(Me.SlikServer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(69, 30)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 1
        '
        'SlikServer1
        '
        Me.SlikServer1.Enabled = True
        Me.SlikServer1.Location = New System.Drawing.Point(225, 26)
        Me.SlikServer1.Name = "SlikServer1"
        Me.SlikServer1.OcxState = CType(resources.GetObject("SlikServer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.SlikServer1.Size = New System.Drawing.Size(32, 32)
        Me.SlikServer1.TabIndex = 2
        '
        'frmOPC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(276, 107)
        Me.Controls.Add(Me.SlikServer1)
        Me.Controls.Add(Me.TextBox1)
        Me.Name = "frmOPC"
        Me.Text = "frmOPC2"
        CType(Me.SlikServer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents SlikServer1 As NDI.SLIKDA.Interop.SLIKServer
End Class

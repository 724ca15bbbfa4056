<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUser
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    'Form überschreibt Dispose, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Erforderlich für den Windows Form-Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents chUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents lwUser As System.Windows.Forms.ListView
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDatei As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewActive As System.Windows.Forms.MenuItem
    Friend WithEvents MnuViewDeleted As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAll As System.Windows.Forms.MenuItem
    Friend WithEvents MnuUser As System.Windows.Forms.MenuItem
    Friend WithEvents MnuUdetail As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUlogout As System.Windows.Forms.MenuItem
    Friend WithEvents MnuUadd As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUdelet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDisableUser As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEnableUser As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDuplicateUser As System.Windows.Forms.MenuItem
    Friend WithEvents mnuForcePWChange As System.Windows.Forms.MenuItem
    Friend WithEvents MnuUserChange As System.Windows.Forms.MenuItem
    'NOTE: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Sie kann mit dem Windows Form-Designer modifiziert werden.  Die Verwendung
    'des Codeeditors kann problematisch sein.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUser))
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.lwUser = New System.Windows.Forms.ListView
        Me.chStatus = New System.Windows.Forms.ColumnHeader
        Me.chUser = New System.Windows.Forms.ColumnHeader
        Me.chDescription = New System.Windows.Forms.ColumnHeader
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuDatei = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuViewActive = New System.Windows.Forms.MenuItem
        Me.MnuViewDeleted = New System.Windows.Forms.MenuItem
        Me.MnuAll = New System.Windows.Forms.MenuItem
        Me.MnuUser = New System.Windows.Forms.MenuItem
        Me.MnuUdetail = New System.Windows.Forms.MenuItem
        Me.MnuUserChange = New System.Windows.Forms.MenuItem
        Me.mnuUlogout = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MnuUadd = New System.Windows.Forms.MenuItem
        Me.mnuUdelet = New System.Windows.Forms.MenuItem
        Me.mnuDisableUser = New System.Windows.Forms.MenuItem
        Me.mnuEnableUser = New System.Windows.Forms.MenuItem
        Me.mnuDuplicateUser = New System.Windows.Forms.MenuItem
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuForcePWChange = New System.Windows.Forms.MenuItem
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(632, 3)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'lwUser
        '
        Me.lwUser.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chStatus, Me.chUser, Me.chDescription})
        Me.lwUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lwUser.FullRowSelect = True
        Me.lwUser.GridLines = True
        Me.lwUser.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lwUser.HideSelection = False
        Me.lwUser.Location = New System.Drawing.Point(0, 3)
        Me.lwUser.MultiSelect = False
        Me.lwUser.Name = "lwUser"
        Me.lwUser.Size = New System.Drawing.Size(632, 199)
        Me.lwUser.TabIndex = 2
        Me.lwUser.UseCompatibleStateImageBehavior = False
        Me.lwUser.View = System.Windows.Forms.View.Details
        '
        'chStatus
        '
        Me.chStatus.Text = "$Status"
        Me.chStatus.Width = 157
        '
        'chUser
        '
        Me.chUser.Text = "$User"
        Me.chUser.Width = 211
        '
        'chDescription
        '
        Me.chDescription.Text = "$Beschreibung"
        Me.chDescription.Width = 265
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDatei, Me.mnuView, Me.MnuUser})
        '
        'mnuDatei
        '
        Me.mnuDatei.Index = 0
        Me.mnuDatei.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuClose})
        Me.mnuDatei.Text = "$Datei"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 0
        Me.mnuClose.Text = "$Schliessen"
        '
        'mnuView
        '
        Me.mnuView.Index = 1
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewActive, Me.MnuViewDeleted, Me.MnuAll})
        Me.mnuView.Text = "$Ansicht"
        '
        'mnuViewActive
        '
        Me.mnuViewActive.Index = 0
        Me.mnuViewActive.Text = "$Aktuelle Benutzer zeigen"
        '
        'MnuViewDeleted
        '
        Me.MnuViewDeleted.Index = 1
        Me.MnuViewDeleted.Text = "$Gelöschte Benutzer zeigen"
        '
        'MnuAll
        '
        Me.MnuAll.Index = 2
        Me.MnuAll.Text = "$Alle Benutzer zeigen"
        '
        'MnuUser
        '
        Me.MnuUser.Index = 2
        Me.MnuUser.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuUdetail, Me.MnuUserChange, Me.mnuUlogout, Me.MenuItem7, Me.MnuUadd, Me.mnuUdelet, Me.mnuDisableUser, Me.mnuEnableUser, Me.mnuDuplicateUser, Me.mnuForcePWChange})
        Me.MnuUser.Text = "$Benutzer"
        '
        'MnuUdetail
        '
        Me.MnuUdetail.Index = 0
        Me.MnuUdetail.Text = "$Benutzer detail"
        '
        'MnuUserChange
        '
        Me.MnuUserChange.Index = 1
        Me.MnuUserChange.Text = "$Benutzer wechseln"
        '
        'mnuUlogout
        '
        Me.mnuUlogout.Index = 2
        Me.mnuUlogout.Text = "$Benutzer abmelden"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 3
        Me.MenuItem7.Text = "-"
        '
        'MnuUadd
        '
        Me.MnuUadd.Index = 4
        Me.MnuUadd.Text = "$Benutzer hinzufügen"
        '
        'mnuUdelet
        '
        Me.mnuUdelet.Index = 5
        Me.mnuUdelet.Text = "$Benutzer löschen"
        '
        'mnuDisableUser
        '
        Me.mnuDisableUser.Index = 6
        Me.mnuDisableUser.Text = "$Benutzer sperren"
        '
        'mnuEnableUser
        '
        Me.mnuEnableUser.Index = 7
        Me.mnuEnableUser.Text = "$Benutzer akivieren"
        '
        'mnuDuplicateUser
        '
        Me.mnuDuplicateUser.Index = 8
        Me.mnuDuplicateUser.Text = "$Benutzer duplizieren"
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(516, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "$Schliessen"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 202)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(632, 40)
        Me.Panel1.TabIndex = 4
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'mnuForcePWChange
        '
        Me.mnuForcePWChange.Index = 9
        Me.mnuForcePWChange.Text = "$Benuzter PW wechsel force"
        '
        'frmUser
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(632, 242)
        Me.Controls.Add(Me.lwUser)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(648, 280)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(648, 280)
        Me.Name = "frmUser"
        Me.Text = "$Benutzer"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class

''' <summary>
''' A user control that shows one text label on a room layout and lets the user position, style, fix
''' or delete it through a context menu. Its position is kept relative to the layout's size: X is
''' stored as 2000 plus the fraction of the width times 100000, and Y as the fraction of the height
''' times 100000. ConfigString writes and reads this state as one semicolon-separated line, and it
''' also converts older pixel-based positions. Text and font changes resize the control to fit the
''' label. A left-button press on the label is re-raised as the control's own MouseDown in layout
''' coordinates. The menu texts are translated when the control is constructed.
''' </summary>
Public Class uCtrlRoomLayoutTextLabel

    Public Event DeleteRequest As EventHandler
    Dim ToolWindow As Form
    Dim SettingsControl As uctrlRoomLayoutTextLabelSettings
    Dim Parent As uCtrlRoomLayout

#Region "Public Properties"
    Dim m_Text As String
    Public Overrides Property Text() As String
        Get
            Text = m_Text
        End Get
        Set(ByVal Value As String)
            If Value = m_Text Then Exit Property

            m_Text = Value
            Label1.Text = Value
            UpdateLabelSize()
        End Set
    End Property

    Dim m_ForeColor As System.Drawing.Color = System.Drawing.Color.Black
    Public Overrides Property ForeColor() As System.Drawing.Color
        Get
            Return m_ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' ARGB values are compared because Color equality also compares names, so a named
            ' colour and the same raw value would otherwise count as different.
            If value.ToArgb = m_ForeColor.ToArgb Then Exit Property

            m_ForeColor = value
            Label1.ForeColor = value

        End Set
    End Property

    Dim m_FontSize As Integer = 8
    Public Property FontSize() As Integer
        Get
            Return m_FontSize
        End Get
        Set(ByVal value As Integer)
            ' The font size is clamped to 8..25, so 30 becomes 25 and 3 becomes 8, and the change
            ' check below runs on the clamped value.
            If value < 8 Then value = 8
            If value > 25 Then value = 25
            If value = m_FontSize Then Exit Property

            m_FontSize = value
            ' The getter already returns the new m_FontSize here, and the font family is kept.
            Label1.Font = New Font(Label1.Font.FontFamily, FontSize)
            UpdateLabelSize()

        End Set
    End Property

    Dim m_Fixed As Boolean = False
    Public Property Fixed() As Boolean
        Get
            Return m_Fixed
        End Get
        Set(ByVal Value As Boolean)
            m_Fixed = Value
        End Set
    End Property

    Dim m_ReadOnlyMode As Boolean
    Public Property ReadOnlyMode() As Boolean
        Get
            Return m_ReadOnlyMode
        End Get
        Set(ByVal value As Boolean)
            If value = m_ReadOnlyMode Then Exit Property

            m_ReadOnlyMode = value

            ' Read-only mode disables every menu action that could change or remove the label.
            tsmSettings.Enabled = Not value
            tsmFix.Enabled = Not value
            tsmDelete.Enabled = Not value
        End Set
    End Property

    Dim m_RelXPos As Integer
    Public Property RelXPos() As Integer
        Get
            ' The value is computed from the current Left, not from m_RelXPos. For example, Left
            ' 150 with a width of 600 gives 2000 + 0.25*100000 = 27000.
            Return 2000 + (Me.Left / Parent.Width) * 100000
        End Get
        Set(ByVal Value As Integer)
            m_RelXPos = Value
            ' This is the inverse of the getter: 27000 gives (25000/100000)*600 = 150 pixels.
            Me.Left = ((Value - 2000) / 100000) * Parent.Width
        End Set
    End Property

    Dim m_RelYPos As Integer
    Public Property RelYPos() As Integer
        Get
            ' Unlike X, there is no 2000 offset: Top 100 with a height of 400 gives 25000.
            Return (Me.Top / Parent.Height) * 100000
        End Get
        Set(ByVal Value As Integer)
            m_RelYPos = Value
            Me.Top = (Value / 100000) * Parent.Height
        End Set
    End Property

    ''' <summary>
    ''' Textschild Konfiguration in einen Textstring umwandeln bzw. umgekehrt
    ''' </summary>
    Public Property ConfigString() As String
        Get
            ' Fields are written in the order text, X, Y, back colour, fore colour, font size,
            ' fixed, and the setter reads them in the same positions.
            Return Text & ";" & RelXPos & ";" & RelYPos & ";" & BackColor.ToArgb & ";" & ForeColor.ToArgb & ";" & FontSize & ";" & Fixed
        End Get
        Set(ByVal Value As String)
            ' Values(1) and Values(2) are read without a length check, so at least three fields
            ' are expected.
            Dim Values() As String = Value.Split(";")

            Dim lRelXPos As Integer = Val(Values(1))
            Dim lRelYPos As Integer = Val(Values(2))
            ' An X below 2000 cannot come from the relative scheme, so X and Y are taken as pixels
            ' on the background image. For example, 320/640 and 120/480 become 52000 and 25000,
            ' clamped to the image bounds.
            If lRelXPos < 2000 Then
                Dim XPercent As Single = lRelXPos / Parent.BackgroundImage.Width
                Dim YPercent As Single = lRelYPos / Parent.BackgroundImage.Height
                XPercent = Math.Min(1, Math.Max(0, XPercent))
                YPercent = Math.Min(1, Math.Max(0, YPercent))
                lRelXPos = 2000 + XPercent * 100000
                lRelYPos = YPercent * 100000
            End If
            RelXPos = lRelXPos
            RelYPos = lRelYPos

            ' Fields after the position are optional, and an empty field leaves the current value
            ' unchanged.
            If Values.Length > 3 Then
                If Values(3) > "" Then Me.BackColor = Color.FromArgb(Val(Values(3)))
            End If

            If Values.Length > 4 Then
                If Values(4) > "" Then Me.ForeColor = Color.FromArgb(Val(Values(4)))
            End If

            If Values.Length > 5 Then
                If Values(5) > "" Then Me.FontSize = Val(Values(5))
            End If

            If Values.Length > 6 Then
                ' Converts the "True"/"False" text that the getter produces.
                If Values(6) > "" Then Me.Fixed = CType(Values(6), Boolean)
            End If

            ' The text is applied last, so its resize runs after the font size has been set.
            If Values.Length > 0 Then
                If Values(0) > "" Then Me.Text = Values(0)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Gespeicherte rel. Position neu berechnen.
    ''' Wenn sich die Groesse des Grundrisses geaendert hat.
    ''' </summary>
    Public Sub UpdatePosition()
        ' Recomputes the position from the values last assigned through the RelXPos/RelYPos
        ' setters, using the layout's current size.
        Me.Left = ((m_RelXPos - 2000) / 100000) * Parent.Width
        Me.Top = (m_RelYPos / 100000) * Parent.Height
    End Sub

#End Region

    Public Sub New(ByVal parent As uCtrlRoomLayout)
        MyBase.New()

        InitializeComponent()
        ' This must be set before any position property is used, because those properties divide
        ' by the layout's size.
        Me.Parent = parent

        ' Übersetze Menüs
        For Each table As ToolStripMenuItem In Me.ContextMenuStrip1.Items
            ' Each top-level item and its submenus are translated.
            InitMenu(table)
        Next

        Me.Top = 20
        Me.Left = 20
    End Sub

    Public Sub New(ByVal parent As uCtrlRoomLayout, ByVal defaultText As String)
        MyBase.New()

        InitializeComponent()
        Me.Parent = parent

        ' Übersetze Menüs
        For Each table As ToolStripMenuItem In Me.ContextMenuStrip1.Items
            InitMenu(table)
        Next

        Me.Text = defaultText
        Me.Top = 20
        Me.Left = 20
    End Sub

    Private Sub UpdateLabelSize()
        Dim bmp As New Bitmap(1, 1)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim lHeight As Integer = Label1.Height
        Dim lWidth As Integer = g.MeasureString(Label1.Text, Label1.Font, 800).Width
        g.Dispose()
        bmp.Dispose()
        ' The height is at least 12 pixels, and the width follows the label's own width.
        Me.Height = Math.Max(12, lHeight + 0)
        Me.Width = Label1.Width + 0
    End Sub

    Private Sub Label1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseDown
        ' Fixed or read-only labels show no border and do not forward the press.
        If Fixed Or m_ReadOnlyMode Then Exit Sub
        Me.BorderStyle = BorderStyle.FixedSingle

        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        ' The label-local point is shifted by Left/Top so handlers receive coordinates in the
        ' parent layout.
        Me.OnMouseDown(New Windows.Forms.MouseEventArgs(e.Button, e.Clicks, Me.Left + e.X, Me.Top + e.Y, e.Delta))
    End Sub

    Private Sub Label1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseUp
        If Fixed Or m_ReadOnlyMode Then Exit Sub
        Me.BorderStyle = BorderStyle.None
    End Sub

    Private Sub tsmSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSettings.Click
        ' A new settings dialog is built on each click. Button1 acts as the cancel button, so Esc
        ' closes the dialog.
        SettingsControl = New uctrlRoomLayoutTextLabelSettings(Me)
        ToolWindow = New Form
        ToolWindow.Controls.Add(SettingsControl)
        ToolWindow.FormBorderStyle = FormBorderStyle.FixedToolWindow
        ToolWindow.Width = SettingsControl.Width
        ToolWindow.Height = SettingsControl.Height + 16
        ToolWindow.Text = uCtrlRoomLayout.LNG("$060Textlabel Settings")
        ToolWindow.Left = SettingsControl.XPos
        ToolWindow.Top = SettingsControl.YPos
        ToolWindow.StartPosition = FormStartPosition.Manual
        ToolWindow.CancelButton = SettingsControl.Button1

        ToolWindow.ShowDialog()

        ' Controls(0) is the settings control added above, and it receives the dialog's final
        ' window position.
        Dim tbp As uctrlRoomLayoutTextLabelSettings = ToolWindow.Controls(0)
        tbp.XPos = ToolWindow.Left
        tbp.YPos = ToolWindow.Top
        ToolWindow.Dispose()
    End Sub

    Private Sub tsmFix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFix.Click
        ' The menu checkmark is kept in step with the Fixed state.
        Fixed = Not Fixed
        tsmFix.Checked = Fixed
    End Sub

    Private Sub tsmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDelete.Click
        ' The label does not remove itself; whoever handles the event must do so.
        RaiseEvent DeleteRequest(Me, New System.EventArgs)
    End Sub


    ' Übersetze Menüs
    ' Alle Untermenüs eines Menüs ebenfalls übersetzen
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            If Val(Menu.Tag) > 0 Then
                ' A numeric Tag becomes a six-digit key, so Tag 12 looks up "000012". If the
                ' lookup returns empty text, the designer text is kept.
                Dim lng As String = Var.INI.ReadLanguageFile("[uctrlRoomLayout]", Format(Val(Menu.Tag), "000000"))
                If lng > "" Then Menu.Text = lng
            End If

            For Each it As ToolStripItem In Menu.DropDownItems
                ' Only menu items are recursed into, so separators and other items are skipped.
                If it.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(it)
                End If
            Next
        Catch ex As Exception
            ' Errors are logged and swallowed, so construction continues with untranslated text.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class

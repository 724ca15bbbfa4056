''' <summary>
''' Shows one device's room-layout label as a panel of up to six text lines: description, serial
''' number, humidity, temperature, calculated value and a caption. Visibility, font size, fixed flag
''' and base colour come from a RoomLayoutLabel settings object, while readings and alarm states
''' come from a RoomLayoutLabelData content object. The constructor subscribes to PropertyChanged on
''' both objects, so each change reaches SettingsPropertyChanged or ContentPropertyChanged, which
''' update the affected line and then resize the control or recolour it. Left presses on the inner
''' labels are shifted into panel coordinates and raised as this control's own MouseDown, unless the
''' label is fixed or read-only. Context-menu items open a settings tool window or raise
''' LabelDialogRequest for the host.
''' </summary>
Public Class uctrlRoomLayoutLabel
    ''' <summary>
    ''' Created anew for each settings dialog and disposed once it closes, so it is only usable
    ''' while that dialog is open.
    ''' </summary>
    Private ToolWindow As System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the editor placed into the most recent tool window; the reference is kept after the
    ''' window is disposed.
    ''' </summary>
    Private SettingsControl As uctrlRoomLayoutSettings

    ''' <summary>
    ''' Raised by the device and probe context-menu items with the requested dialog type; this
    ''' control does not open those dialogs itself.
    ''' </summary>
    Public Event LabelDialogRequest(ByVal sender As Object, ByVal e As DialogRequestEventArgs)

    ''' <summary>
    ''' Die Einstellungen des Labels
    ''' </summary>
    Private m_Settings As RoomLayoutLabel
    ''' <summary>
    ''' Assigning a new object only swaps the field: the PropertyChanged subscription made in the
    ''' constructor stays on the original object, and the display is not refreshed.
    ''' </summary>
    Public Property Settings() As RoomLayoutLabel
        Get
            Return m_Settings
        End Get
        Set(ByVal value As RoomLayoutLabel)
            m_Settings = value
        End Set
    End Property

    ''' <summary>
    ''' Die Eigentlichen Daten des Labels
    ''' </summary>
    Private m_Content As RoomLayoutLabelData
    ''' <summary>
    ''' The constructor subscribes to the object it creates; an object assigned here later is not
    ''' listened to, and assigning Nothing makes SetColor fall back to the settings colour.
    ''' </summary>
    Public Property Content() As RoomLayoutLabelData
        Get
            Return m_Content
        End Get
        Set(ByVal value As RoomLayoutLabelData)
            m_Content = value
        End Set
    End Property

    ''' <summary>
    ''' Die Seriennummer des Gerätes
    ''' </summary>
    Private m_DeviceSerial As String
    Public Property DeviceSerial() As String
        Get
            Return m_DeviceSerial
        End Get
        Set(ByVal value As String)
            m_DeviceSerial = value
        End Set
    End Property

    Private m_ReadOnlyMode As Boolean
    ''' <summary>
    ''' Besides the two menu items, the mouse handlers read m_ReadOnlyMode to block border drawing
    ''' and the forwarded MouseDown; it starts False, so the menus start enabled.
    ''' </summary>
    Public Property ReadOnlyMode() As Boolean
        Get
            Return m_ReadOnlyMode
        End Get
        Set(ByVal value As Boolean)
            If value = m_ReadOnlyMode Then Return 'Wenn sich nicht´s geändert hat, muss auch nichts weiter getan werden
            m_ReadOnlyMode = value

            EinstellungenToolStripMenuItem.Enabled = Not value   'Bei ReadOnly kein ContextMenu, kein Positionswechsel
            PositionFixierenToolStripMenuItem.Enabled = Not value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent must run first so the menus and labels exist, and Content must be
    ''' created before InitProperties because UpdateLabelSize and SetColor read it; a Nothing
    ''' labelSettings fails at the first AddHandler.
    ''' </summary>
    Public Sub New(ByVal labelSettings As RoomLayoutLabel)
        InitializeComponent()

        ' Translates each top-level item from the language file; InitMenu recurses into submenus.
        For Each itm As ToolStripMenuItem In ContextMenuStrip1.Items
            InitMenu(itm)
        Next

        'Es gibt ein Label
        m_Settings = labelSettings
        ' Starts empty, so the line texts keep their designer values until the first
        ' ContentPropertyChanged arrives.
        m_Content = New RoomLayoutLabelData


        'Das Label reagiert auf Änderungen der Einstellungen
        AddHandler Settings.PropertyChanged, New System.ComponentModel.PropertyChangedEventHandler(AddressOf SettingsPropertyChanged)

        'Das Label reagiert Auf Änderungen an den Laufzeitdaten (Messwerte vom Netzwerk)
        AddHandler Content.PropertyChanged, New System.ComponentModel.PropertyChangedEventHandler(AddressOf ContentPropertyChanged)

        'Die Elemente werden mit den Daten gefüllt
        Call InitProperties()
    End Sub

    ''' <summary>
    ''' Applies every setting once, mirroring what SettingsPropertyChanged does per property; the
    ''' mouse handlers are added without being removed, so a second call would run them twice per
    ''' click.
    ''' </summary>
    Private Sub InitProperties()
        ' Keeps the current font family and takes only the size, in points, from the settings.
        Font = New Font(Font.FontFamily, Settings.FontSize)

        'Die Sichtbarkeit der einzelnen Bereiche des Labels festlegen
        Label1.Visible = Settings.ShowDescription
        Label2.Visible = Settings.ShowSerialnumber
        Label3.Visible = Settings.ShowHumi
        Label4.Visible = Settings.ShowTemp
        Label5.Visible = Settings.ShowCalc
        Label6.Visible = Settings.ShowLabelDescription
        Label6.Text = Settings.LabelDescription

        'Die Farbe des Hintergrunds festlegen
        Call SetColor()

        'Den ContextMenu Check Status ebenfalls initialisieren
        Call UpdateLabelSize(False)
        PositionFixierenToolStripMenuItem.Checked = Settings.Fixed
        Me.Visible = Settings.Visible

        'Das Label reagiert auf MouseEvents
        For Each l As Control In Me.FlowLayoutPanel1.Controls
            AddHandler l.MouseDown, AddressOf Me.Label_MouseDown
            AddHandler l.MouseUp, AddressOf Me.Me_MouseUp
        Next
    End Sub

    ''' <summary>
    ''' A True IsProbe hides cmProbe, but False never shows it again; the three device items are set
    ''' both ways.
    ''' </summary>
    Public Sub InitContextMenu(ByVal IsProbe As Boolean, ByVal DeviceLogg As Boolean, ByVal DeviceDownload As Boolean, ByVal DeviceAdjust As Boolean)
        If IsProbe Then Me.cmProbe.Visible = False

        cmDeviceLogg.Visible = DeviceLogg
        cmDeviceDownload.Visible = DeviceDownload
        cmDeviceAdjust.Visible = DeviceAdjust

    End Sub

    ''' <summary>
    ''' Reagiert auf Setting Änderungen durch den Benutzer
    ''' </summary>
    Private Sub SettingsPropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        Try
            ' X and Y are matched but do nothing, so position changes are not applied here;
            ' unmatched names are ignored.
            Select Case e.PropertyName
                Case "X"    'Laufzeiteigenschaften adressieren
                Case "Y"
                Case "BackColor"
                    SetColor()
                Case "FontSize"
                    ' Font size changes both height and width, so the size is recomputed with
                    ' shrinking allowed.
                    Font = New Font(Font.FontFamily, Settings.FontSize)
                    UpdateLabelSize(False)
                Case "ShowDescription"
                    Label1.Visible = Settings.ShowDescription
                    UpdateLabelSize(False)
                Case "ShowSerialnumber"
                    Label2.Visible = Settings.ShowSerialnumber
                    UpdateLabelSize(False)
                Case "ShowHumi"
                    Label3.Visible = Settings.ShowHumi
                    UpdateLabelSize(False)
                Case "ShowTemp"
                    Label4.Visible = Settings.ShowTemp
                    UpdateLabelSize(False)
                Case "ShowCalc"
                    Label5.Visible = Settings.ShowCalc
                    UpdateLabelSize(False)
                Case "ShowLabelDescription"
                    Label6.Visible = Settings.ShowLabelDescription
                    UpdateLabelSize(False)
                Case "LabelDescription"
                    Label6.Text = Settings.LabelDescription
                    UpdateLabelSize(False)
                Case "Fixed"
                    PositionFixierenToolStripMenuItem.Checked = Settings.Fixed
                Case "Visible"
                    Me.Visible = Settings.Visible
            End Select
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reagiert auf Content Änderungen von der Netzwerkseite
    ''' </summary>
    Private Sub ContentPropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        Try
            ' Readings resize with growOnly True, so a longer value widens the label but a shorter
            ' one never narrows it; description and serial number allow shrinking.
            Select Case e.PropertyName
                Case "Humi"
                    Label3.Text = Content.Humi.Trim
                    Call UpdateLabelSize(True)
                Case "Temp"
                    Label4.Text = Content.Temp.Trim
                    Call UpdateLabelSize(True)
                Case "Calc"
                    Label5.Text = Content.Calc.Trim
                    Call UpdateLabelSize(True)
                Case "SerialNumber"
                    Label2.Text = Content.SerialNumber.Trim
                    Call UpdateLabelSize(False)
                Case "Description"
                    Label1.Text = Content.Description.Trim
                    Call UpdateLabelSize(False)
                ' Each alarm case recomputes the colour from all three alarms, not just the one
                ' that changed.
                Case "HumiAlarm"
                    Call SetColor()
                Case "TempAlarm"
                    Call SetColor()
                Case "CalcAlarm"
                    Call SetColor()
            End Select

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Measures the text of each visible line on a throwaway 1×1 bitmap, then sizes the control
    ''' from the line count and the widest line. For example, FontSize 10, three visible lines and a
    ''' widest measure of 85: width = Max(60, 85 + 10) = 95, height = 3 × 13 × 1.6 = 62.4, stored as
    ''' 62. With no visible lines the width is Max(60, FontSize) and the height is 10.
    ''' </summary>
    Private Sub UpdateLabelSize(ByVal growOnly As Boolean)
        Dim LinesCounter As Integer
        Dim LinesWidthMax As Integer
        Dim LineWidth As Integer

        Dim bmp As New Bitmap(1, 1)
        Dim g As Graphics = Graphics.FromImage(bmp)

        'Die Anzahl der Zeilen ermitteln
        If Settings.ShowDescription Then
            LinesCounter = LinesCounter + 1
            ' The 800 layout width wraps longer text, so the measured width stays near 800, while
            ' the height formula still counts the line once.
            LineWidth = g.MeasureString(Content.Description, Label1.Font, 800).Width
            If LineWidth > LinesWidthMax Then LinesWidthMax = LineWidth
        End If
        If Settings.ShowSerialnumber Then
            LinesCounter = LinesCounter + 1
            LineWidth = g.MeasureString(Content.SerialNumber, Label2.Font, 800).Width
            If LineWidth > LinesWidthMax Then LinesWidthMax = LineWidth
        End If

        If Settings.ShowHumi Then
            LinesCounter = LinesCounter + 1
            LineWidth = g.MeasureString(Content.Humi, Label3.Font, 800).Width
            If LineWidth > LinesWidthMax Then LinesWidthMax = LineWidth
        End If
        If Settings.ShowTemp Then
            LinesCounter = LinesCounter + 1
            LineWidth = g.MeasureString(Content.Temp, Label4.Font, 800).Width
            If LineWidth > LinesWidthMax Then LinesWidthMax = LineWidth
        End If
        If Settings.ShowCalc Then
            LinesCounter = LinesCounter + 1
            LineWidth = g.MeasureString(Content.Calc, Label5.Font, 800).Width
            If LineWidth > LinesWidthMax Then LinesWidthMax = LineWidth
        End If
        If Settings.ShowLabelDescription Then
            LinesCounter = LinesCounter + 1
            LineWidth = g.MeasureString(Settings.LabelDescription, Label6.Font, 800).Width
            If LineWidth > LinesWidthMax Then LinesWidthMax = LineWidth
        End If

        g.Dispose()
        bmp.Dispose()

        Dim NewWidth As Integer = Math.Max(60, LinesWidthMax + Settings.FontSize)
        ' And binds tighter than Or, so this reads (growOnly And Width < NewWidth) Or Not
        ' growOnly: False always sets the width, and True only widens.
        If growOnly And Width < NewWidth Or Not growOnly Then
            Me.Width = Math.Max(60, LinesWidthMax + Settings.FontSize)
        End If
        ' Height is recomputed on every call, even when growOnly leaves the width alone.
        Me.Height = Math.Max(10, LinesCounter * (Settings.FontSize + 3) * 1.6)  'zuzüglich Rahmen

    End Sub

    ''' <summary>
    ''' Later checks override earlier ones, so High beats Mid and Mid beats Low; with Low and High
    ''' both active the high colour is used, and with none the settings colour is used. Colours are
    ''' stored as ARGB integers.
    ''' </summary>
    Private Sub SetColor()
        If Not Content Is Nothing Then
            Dim BackColor = Color.FromArgb(Settings.BackColor)
            Dim LowPrio As Boolean = False
            Dim MidPrio As Boolean = False

            ' All three alarm objects on Content must be non-null here, or the exception reaches
            ' the caller's logging Catch.
            LowPrio = Content.HumiAlarm.LowAlertActive Or Content.TempAlarm.LowAlertActive Or Content.CalcAlarm.LowAlertActive
            MidPrio = Content.HumiAlarm.MidAlertActive Or Content.TempAlarm.MidAlertActive Or Content.CalcAlarm.MidAlertActive

            Dim HighPrio As Boolean = Content.HumiAlarm.HighAlertActive Or Content.TempAlarm.HighAlertActive Or Content.CalcAlarm.HighAlertActive

            If LowPrio Then BackColor = Color.FromArgb(INI.AlarmSettings.LowPriorityColor)
            If MidPrio Then BackColor = Color.FromArgb(INI.AlarmSettings.MidPriorityColor)
            If HighPrio Then BackColor = Color.FromArgb(INI.AlarmSettings.HighPriorityColor)

            Me.BackColor = BackColor
        Else
            Me.BackColor = Color.FromArgb(Settings.BackColor)
        End If
    End Sub

    Private Sub FlowLayoutPanel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlowLayoutPanel1.MouseDown
        ' Only a left press on a movable, editable label draws the border, brings the label to the
        ' front and raises this control's MouseDown with the panel coordinates.
        If Settings.Fixed = False And Not m_ReadOnlyMode And e.Button = Windows.Forms.MouseButtons.Left Then
            BorderStyle = BorderStyle.FixedSingle
            Me.BringToFront()
            Me.OnMouseDown(New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta))
        End If
    End Sub

    ''' <summary>
    ''' Leitet eine MouseDown Eigenschaft an das FlowLayoutPanel weiter und addiert die Location
    ''' </summary>
    Private Sub Label_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Turns label coordinates into panel coordinates by adding the label's Left and Top; a
        ' click at (5,3) on a label at Left 2, Top 18 is passed on as (7,21), with Clicks and
        ' Delta reset to 0.
        If Settings.Fixed = False And Not m_ReadOnlyMode And e.Button = Windows.Forms.MouseButtons.Left Then
            Dim l As Label = CType(sender, Label)
            Call FlowLayoutPanel1_MouseDown(Me, New System.Windows.Forms.MouseEventArgs(e.Button, 0, l.Left + e.X, l.Top + e.Y, 0))
        End If
    End Sub

#Region "ContextMenu"
    ''' <summary>
    ''' Also attached to every inner label in InitProperties, so releasing over any line removes the
    ''' drag border.
    ''' </summary>
    Private Sub Me_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlowLayoutPanel1.MouseUp
        If Settings.Fixed = False And Not m_ReadOnlyMode And e.Button = Windows.Forms.MouseButtons.Left Then
            BorderStyle = BorderStyle.None
        End If
    End Sub

    Private Sub EinstellungenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EinstellungenToolStripMenuItem.Click
        ' The editor gets the same settings object this label listens to, not a copy.
        SettingsControl = New uctrlRoomLayoutSettings(m_Settings)

        ToolWindow = New Form
        ToolWindow.Controls.Add(SettingsControl)
        ToolWindow.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        ToolWindow.Width = SettingsControl.Width
        ' The extra 16 pixels leave room for the tool-window title bar.
        ToolWindow.Height = SettingsControl.Height + 16
        ToolWindow.Text = uCtrlRoomLayout.LNG("$030Label Settings")
        ToolWindow.Left = SettingsControl.XPos
        ToolWindow.Top = SettingsControl.YPos
        ToolWindow.StartPosition = FormStartPosition.Manual
        ' Assigning Button1 as CancelButton lets Escape trigger it.
        ToolWindow.CancelButton = SettingsControl.Button1
        ' Blocks until the dialog closes; the lines after it run only once the window is closed.
        ToolWindow.ShowDialog()

        ' Item 0 is the editor added above, the only control placed in the window; its final
        ' position is written back before disposal.
        Dim ctrl As uctrlRoomLayoutSettings = ToolWindow.Controls.Item(0)
        ctrl.XPos = ToolWindow.Left
        ctrl.YPos = ToolWindow.Top
        ToolWindow.Dispose()
    End Sub

    Private Sub PositionFixierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PositionFixierenToolStripMenuItem.Click
        ' The handler for "Fixed" may set Checked again; the direct assignment here keeps the menu
        ' right either way.
        Settings.Fixed = Not Settings.Fixed
        PositionFixierenToolStripMenuItem.Checked = Settings.Fixed
    End Sub

    Private Sub cmDeviceProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeviceProperties.Click
        RaiseEvent LabelDialogRequest(Me, New DialogRequestEventArgs(DialogRequestEventArgs.DialogType.DeviceProperites))
    End Sub
    Private Sub cmProbeProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmProbeProperties.Click
        RaiseEvent LabelDialogRequest(Me, New DialogRequestEventArgs(DialogRequestEventArgs.DialogType.ProbeProperties))
    End Sub
    Private Sub cmDeviceLogg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeviceLogg.Click
        RaiseEvent LabelDialogRequest(Me, New DialogRequestEventArgs(DialogRequestEventArgs.DialogType.DeviceLogging))
    End Sub
    Private Sub cmDeviceDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeviceDownload.Click
        RaiseEvent LabelDialogRequest(Me, New DialogRequestEventArgs(DialogRequestEventArgs.DialogType.DeviceDownload))
    End Sub
    Private Sub cmDeviceAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeviceAdjust.Click
        RaiseEvent LabelDialogRequest(Me, New DialogRequestEventArgs(DialogRequestEventArgs.DialogType.DeviceAdjust))
    End Sub
    Private Sub cmProbeLogg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmProbeLogg.Click
        RaiseEvent LabelDialogRequest(Me, New DialogRequestEventArgs(DialogRequestEventArgs.DialogType.ProbeLogging))
    End Sub
    Private Sub cmProbeAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmProbeAdjust.Click
        RaiseEvent LabelDialogRequest(Me, New DialogRequestEventArgs(DialogRequestEventArgs.DialogType.ProbeAdjust))
    End Sub
#End Region

#Region "Multilanguage"
    ''' <summary>
    ''' A numeric Tag above 0 becomes a six-digit key in the "[uctrlRoomLayout]" section, e.g. Tag
    ''' 42 gives "000042", and the text is replaced only when the lookup returns a non-empty string.
    ''' Only ToolStripMenuItem children are recursed into, so separators are skipped, and an
    ''' exception logs and skips the rest of that menu.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            Dim strText As String
            If Val(Menu.Tag) > 0 Then
                strText = INI.ReadLanguageFile("[uctrlRoomLayout]", Format(Val(Menu.Tag), "000000"))
                If strText > "" Then Menu.Text = strText
            End If
            For Each itm As ToolStripItem In Menu.DropDownItems
                If itm.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(itm)
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

End Class

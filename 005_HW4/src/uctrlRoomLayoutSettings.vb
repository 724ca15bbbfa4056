''' <summary>
''' Settings of one device label of the room layout, shown in a tool window by
''' uctrlRoomLayoutLabel. Every change goes straight into the label's RoomLayoutLabel, whose
''' PropertyChanged updates the label. XPos and YPos keep the tool window's last position for
''' the next opening.
''' </summary>
Public Class uctrlRoomLayoutSettings

    ''' <summary>
    ''' Shared, so all settings windows share one position; it starts at 100, 100 until a window
    ''' stores another.
    ''' </summary>
    Private Shared m_XPos As Integer = 100
    Private Shared m_YPos As Integer = 100
    Private m_Settings As RoomLayoutLabel
    ''' <summary>
    ''' True while the constructor fills the controls, so that Setting_Changed ignores the change
    ''' events those assignments raise and writes nothing back to the label.
    ''' </summary>
    Private m_Loading As Boolean

    Public Property XPos() As Integer
        Get
            Return m_XPos
        End Get
        Set(ByVal value As Integer)
            m_XPos = value
        End Set
    End Property

    Public Property YPos() As Integer
        Get
            Return m_YPos
        End Get
        Set(ByVal value As Integer)
            m_YPos = value
        End Set
    End Property

    Public Sub New(ByVal Settings As RoomLayoutLabel)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_Settings = Settings
        InitLanguage()
        m_Loading = True
        ckbShowDescription.Checked = Settings.ShowDescription
        ckbShowSerialnumber.Checked = Settings.ShowSerialnumber
        ckbShowHumi.Checked = Settings.ShowHumi
        ckbShowTemp.Checked = Settings.ShowTemp
        ckbShowCalc.Checked = Settings.ShowCalc
        ckbShowLabelDescription.Checked = Settings.ShowLabelDescription
        txtLabelDescription.Text = Settings.LabelDescription
        ' The description box is only editable while the description is shown; Setting_Changed
        ' keeps this in step afterwards.
        txtLabelDescription.Enabled = Settings.ShowLabelDescription
        ' NumericUpDown.Value throws outside Minimum..Maximum, so the stored size is clamped
        ' first. A size above Maximum shows as Maximum, but the label keeps its stored size until
        ' some setting changes.
        nudFontSize.Value = Math.Max(nudFontSize.Minimum, Math.Min(nudFontSize.Maximum, Settings.FontSize))
        m_Loading = False
    End Sub

    Private Sub InitLanguage()
        ckbShowDescription.Text = uCtrlRoomLayout.LNG("$031Gerätename")
        ckbShowSerialnumber.Text = uCtrlRoomLayout.LNG("$032Seriennummer")
        ckbShowHumi.Text = uCtrlRoomLayout.LNG("$033Feuchte")
        ckbShowTemp.Text = uCtrlRoomLayout.LNG("$034Temperatur")
        ckbShowCalc.Text = uCtrlRoomLayout.LNG("$035Berechnung")
        ckbShowLabelDescription.Text = uCtrlRoomLayout.LNG("$036Beschreibung")
        lblFontSize.Text = uCtrlRoomLayout.LNG("$037Schriftgrösse")
        btnBackColor.Text = uCtrlRoomLayout.LNG("$038Hintergrundfarbe")
        Button1.Text = uCtrlRoomLayout.LNG("$039Schliessen")
    End Sub

    ''' <summary>
    ''' One handler serves every control and copies all fields back, not just the one that changed.
    ''' So editing the text also stores the clamped font size and every check box as shown.
    ''' </summary>
    Private Sub Setting_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbShowDescription.CheckedChanged, _
            ckbShowSerialnumber.CheckedChanged, ckbShowHumi.CheckedChanged, ckbShowTemp.CheckedChanged, ckbShowCalc.CheckedChanged, _
            ckbShowLabelDescription.CheckedChanged, txtLabelDescription.TextChanged, nudFontSize.ValueChanged
        ' Also skips the events raised by InitializeComponent, before m_Settings is set.
        If m_Loading Or m_Settings Is Nothing Then Exit Sub
        m_Settings.ShowDescription = ckbShowDescription.Checked
        m_Settings.ShowSerialnumber = ckbShowSerialnumber.Checked
        m_Settings.ShowHumi = ckbShowHumi.Checked
        m_Settings.ShowTemp = ckbShowTemp.Checked
        m_Settings.ShowCalc = ckbShowCalc.Checked
        m_Settings.ShowLabelDescription = ckbShowLabelDescription.Checked
        txtLabelDescription.Enabled = ckbShowLabelDescription.Checked
        m_Settings.LabelDescription = txtLabelDescription.Text
        m_Settings.FontSize = CInt(nudFontSize.Value)
    End Sub

    Private Sub btnBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackColor.Click
        Using dlg As New ColorDialog
            ' BackColor is held as an ARGB integer, converted both ways here; a cancelled dialog
            ' leaves it unchanged.
            dlg.Color = Color.FromArgb(m_Settings.BackColor)
            If dlg.ShowDialog() = DialogResult.OK Then m_Settings.BackColor = dlg.Color.ToArgb
        End Using
    End Sub

End Class

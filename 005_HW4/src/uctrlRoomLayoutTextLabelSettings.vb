''' <summary>
''' Settings of one text label of the room layout, shown in a tool window by
''' uCtrlRoomLayoutTextLabel: text, font size and colour, applied to the label at once. XPos and
''' YPos keep the tool window's last position for the next opening.
''' </summary>
Public Class uctrlRoomLayoutTextLabelSettings

    Private Shared m_XPos As Integer = 100
    Private Shared m_YPos As Integer = 100
    Private m_Label As uCtrlRoomLayoutTextLabel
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

    Public Sub New(ByVal TextLabel As uCtrlRoomLayoutTextLabel)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_Label = TextLabel
        lblText.Text = uCtrlRoomLayout.LNG("$061Text")
        lblFontSize.Text = uCtrlRoomLayout.LNG("$062Schriftgrösse")
        btnForeColor.Text = uCtrlRoomLayout.LNG("$063Schriftfarbe")
        Button1.Text = uCtrlRoomLayout.LNG("$064Schliessen")
        m_Loading = True
        txtText.Text = TextLabel.Text
        nudFontSize.Value = Math.Max(nudFontSize.Minimum, Math.Min(nudFontSize.Maximum, TextLabel.FontSize))
        m_Loading = False
    End Sub

    Private Sub txtText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        If Not m_Loading Then m_Label.Text = txtText.Text
    End Sub

    Private Sub nudFontSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudFontSize.ValueChanged
        If Not m_Loading Then m_Label.FontSize = CInt(nudFontSize.Value)
    End Sub

    Private Sub btnForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForeColor.Click
        Using dlg As New ColorDialog
            dlg.Color = m_Label.ForeColor
            If dlg.ShowDialog() = DialogResult.OK Then m_Label.ForeColor = dlg.Color
        End Using
    End Sub

End Class

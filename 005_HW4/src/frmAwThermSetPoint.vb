''' <summary>
''' Edits one set point of an AwTherm process: temperature set point, guard time, AW mode and the
''' humidity and temperature stability limits. A point handed in through SetPoint is changed in
''' place on OK; without one a new point with the defaults of AWThermPoint is made.
''' </summary>
Public Class frmAwThermSetPoint

    Private m_SetPoint As New AWThermPoint

    ''' <summary>
    ''' TempUnit is the temperature unit of the AwTherm probe, shown beside the values.
    ''' </summary>
    Public Sub New(ByVal TempUnit As String)

        ' -Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        lblTempUnit.Text = TempUnit
        lblTempStabiUnit.Text = String.Format("[{0}/min]", TempUnit)
        cbAwMode.Items.AddRange(New Object() {AwThermAWMode.AWQ.ToString, AwThermAWMode.AWE.ToString})
        ShowPoint()
    End Sub

    Public Property SetPoint() As AWThermPoint
        Get
            Return m_SetPoint
        End Get
        Set(ByVal value As AWThermPoint)
            m_SetPoint = value
            ShowPoint()
        End Set
    End Property

    Private Sub ShowPoint()
        txtSetpoint.Text = m_SetPoint.TempSetpoint.ToString
        txtGuardTime.Text = m_SetPoint.GuardTime.ToString
        cbAwMode.SelectedIndex = CInt(m_SetPoint.AwMode)
        txtHumiStabi.Text = m_SetPoint.MinHumiStability.ToString
        txtTempStabi.Text = m_SetPoint.MinTempStability.ToString
    End Sub

    Private Sub frmAwThermSetPoint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Labels carry their key of [uctrlAwAwTherm] in Tag, as on the AwTherm page.
            For Each c As Control In Me.Controls
                If Val(c.Tag) > 0 Then
                    Dim tmp As String = Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", Format(Val(c.Tag), "000000"))
                    If tmp > "" Then c.Text = tmp
                End If
            Next
            Me.Text = lblSetpoint.Text
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the entries into the point. An entry that is no number, or a guard time that is no
    ''' time span, is marked red and the dialog stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim guard As TimeSpan
            Dim ok As Boolean = True
            For Each box As TextBox In New TextBox() {txtSetpoint, txtHumiStabi, txtTempStabi}
                If Single.IsNaN(RoVal2(box.Text)) Then
                    box.BackColor = Color.Red
                    ok = False
                End If
            Next
            If Not TimeSpan.TryParse(txtGuardTime.Text, guard) Then
                txtGuardTime.BackColor = Color.Red
                ok = False
            End If
            If Not ok Then Exit Sub

            m_SetPoint.TempSetpoint = RoVal(txtSetpoint.Text)
            m_SetPoint.GuardTime = guard
            m_SetPoint.AwMode = CType(Math.Max(0, cbAwMode.SelectedIndex), AwThermAWMode)
            m_SetPoint.MinHumiStability = RoVal(txtHumiStabi.Text)
            m_SetPoint.MinTempStability = RoVal(txtTempStabi.Text)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub Entry_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSetpoint.TextChanged, txtGuardTime.TextChanged, txtHumiStabi.TextChanged, txtTempStabi.TextChanged
        CType(sender, TextBox).BackColor = SystemColors.Window
    End Sub

End Class

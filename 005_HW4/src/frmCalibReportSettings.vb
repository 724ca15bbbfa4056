''' <summary>
''' Options of a calibration report of the adjust dialogs: values before or after adjustment, an
''' optional pass/fail limit, optional comments, and whether the acquired points are deleted
''' afterwards. Settings holds the choice after OK.
''' </summary>
Public Class frmCalibReportSettings

    ''' <summary>
    ''' Report options. A new instance holds the defaults used for automatic reports: values
    ''' before adjustment, no limit, no comments, points kept.
    ''' </summary>
    Public Class ReportCreationOptions
        Public Property AfterAdjust As Boolean = False
        Public Property EnableLimit As Boolean = False
        Public Property Limit As Single = 0
        Public Property EnableComments As Boolean = False
        Public Property Comments As String = ""
        Public Property DeleteAcquired As Boolean = False
    End Class

    Private m_Settings As New ReportCreationOptions

    Public ReadOnly Property Settings() As ReportCreationOptions
        Get
            Return m_Settings
        End Get
    End Property

    Private Sub frmCalibReportSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The report texts come from the adjust dialog's section, so they read as in the report.
            Me.Text = LNG("[form.CalibReportSettings]", "$000Kalibrierprotokoll")
            rbBeforeAdjust.Text = LNG("[form.Adjust2]", "$305VorJustierung")
            rbAfterAdjust.Text = LNG("[form.Adjust2]", "$306NachJustierung")
            ckbEnableLimit.Text = LNG("[form.Adjust2]", "$309Limit")
            ckbEnableComments.Text = LNG("[form.Adjust2]", "$308Kommentare")
            ckbDeleteAcquired.Text = LNG("[form.CalibReportSettings]", "$001Erfasste Messpunkte löschen")
            btnOK.Text = LNG("[form.CalibReportSettings]", "$002OK")
            btnCancel.Text = LNG("[form.CalibReportSettings]", "$003Abbrechen")
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub ckbEnableLimit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbEnableLimit.CheckedChanged
        txtLimit.Enabled = ckbEnableLimit.Checked
    End Sub

    Private Sub ckbEnableComments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbEnableComments.CheckedChanged
        txtComments.Enabled = ckbEnableComments.Checked
    End Sub

    Private Sub txtLimit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimit.TextChanged
        txtLimit.BackColor = SystemColors.Window
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim limit As Double = RoVal(txtLimit.Text)
            ' The limit is compared with the absolute deviation, so it must be a positive number.
            If ckbEnableLimit.Checked And limit <= 0 Then
                txtLimit.BackColor = Color.Red
                Exit Sub
            End If
            m_Settings = New ReportCreationOptions
            m_Settings.AfterAdjust = rbAfterAdjust.Checked
            m_Settings.EnableLimit = ckbEnableLimit.Checked
            m_Settings.Limit = CSng(limit)
            m_Settings.EnableComments = ckbEnableComments.Checked
            m_Settings.Comments = txtComments.Text
            m_Settings.DeleteAcquired = ckbDeleteAcquired.Checked
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' "$305VorJustierung" reads key 000305 of the given section; a missing entry gives the text
    ''' after the number, without the "$".
    ''' </summary>
    Private Function LNG(ByVal Section As String, ByVal TextConst As String) As String
        Try
            Dim LNG_NR As Integer = CInt(Val(TextConst.Substring(1, 3)))
            LNG = Var.INI.ReadLanguageFile(Section, Format(LNG_NR, "000000"))
            If LNG = "" Then LNG = TextConst.Remove(0, 4)
        Catch Ex As Exception
            Var.Event_Logg(Ex.Message, Ex.StackTrace)
            LNG = "???"
        End Try
    End Function

End Class

''' <summary>
''' Chooses the calculation that the viewer adds as a column, and the reference pressure in the
''' pressure unit of the options (hPa, inHg or psi). The callers convert the pressure to hPa.
''' </summary>
Public Class frmCalcSelect

    Private m_SelectedCalc As Command.eCalculations = Command.eCalculations.CALC_DEWPOINT_DP
    Private m_Pressure As Single = 1013.25

    Public ReadOnly Property SelectedCalc() As Command.eCalculations
        Get
            Return m_SelectedCalc
        End Get
    End Property

    Public ReadOnly Property Pressure() As Single
        Get
            Return m_Pressure
        End Get
    End Property

    Private Sub frmCalcSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = LNG("$000Berechnung hinzufügen")
            lblCalc.Text = LNG("$001Berechnung")
            lblPressure.Text = LNG("$002Druck")
            btnOK.Text = LNG("$003OK")
            btnCancel.Text = LNG("$004Abbrechen")

            ' Every calculation from dew point to saturation pressure; item i is calculation i + 1.
            cbCalc.Items.Clear()
            For c As Integer = Command.eCalculations.CALC_DEWPOINT_DP To Command.eCalculations.CALC_SATURATION_PR_Ew
                cbCalc.Items.Add(OnlineRecording.GetCalcString(CType(c, Command.eCalculations)))
            Next
            cbCalc.SelectedIndex = 0

            ' The 1013.25 hPa default in the unit the options select (1 inHg, 2 psi).
            Select Case IniFile.StrHW4Set.bUnitPressure
                Case 1
                    lblPressureUnit.Text = "inHg"
                    txtPressure.Text = Format(1013.25 / 33.8638, "0.00")
                Case 2
                    lblPressureUnit.Text = "psi"
                    txtPressure.Text = Format(1013.25 * 0.0145037, "0.000")
                Case Else
                    lblPressureUnit.Text = "hPa"
                    txtPressure.Text = Format(1013.25, "0.00")
            End Select
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim value As Double = RoVal(txtPressure.Text)
            If value <= 0 Then
                txtPressure.BackColor = Color.Red
                Exit Sub
            End If
            m_Pressure = CSng(value)
            m_SelectedCalc = CType(cbCalc.SelectedIndex + Command.eCalculations.CALC_DEWPOINT_DP, Command.eCalculations)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub txtPressure_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPressure.TextChanged
        txtPressure.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' "$001Berechnung" reads key 000001 of [form.frmCalcSelect]; a missing entry gives the text
    ''' after the number, without the "$".
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Try
            Dim LNG_NR As Integer = CInt(Val(TextConst.Substring(1, 3)))
            LNG = Var.INI.ReadLanguageFile("[form.frmCalcSelect]", Format(LNG_NR, "000000"))
            If LNG = "" Then LNG = TextConst.Remove(0, 4)
        Catch Ex As Exception
            Var.Event_Logg(Ex.Message, Ex.StackTrace)
            LNG = "???"
        End Try
    End Function

End Class

''' <summary>
''' Edits the settings of one analog output channel in a user control. ShowData splits the stored
''' data channel into a probe choice and a measurement type, fills the range boxes and shows the
''' output type. GetData builds a Flex.tsDACConfig back from the same controls. InitLanguage has to
''' run before ShowData, because ShowData checks the probe index against the list that InitLanguage
''' fills. Picking the fifth probe entry locks the type to rbHumi.
''' </summary>
Public Class uCtrlOutput
    'Output Kanal setzen
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitLanguage()
    End Sub
    Public Sub InitLanguage()
        Try
            'Ausgabeart
            lblMessgroesse.Text = Var.INI.ReadLanguageFile("[form.Flex]", "000060")
            rbHumi.Text = Var.INI.ReadLanguageFile("[form.Flex]", "000061")
            rbTemp.Text = Var.INI.ReadLanguageFile("[form.Flex]", "000062")
            rbCalc.Text = Var.INI.ReadLanguageFile("[form.Flex]", "000063")
            'Endstufetyp
            lblEndstufe.Text = Var.INI.ReadLanguageFile("[form.Flex]", "000064")
            'Ausgangsbereich
            lblBereich.Text = Var.INI.ReadLanguageFile("[form.Flex]", "000065")
            'Probe
            cbProbe.Items.Clear()
            ' The order of these five items sets the probe index that ShowData and GetData map to
            ' the data channel. Clearing the list first stops repeated calls from adding
            ' duplicates.
            cbProbe.Items.Add(Var.INI.ReadLanguageFile("[form.Flex]", "000041"))
            cbProbe.Items.Add(Var.INI.ReadLanguageFile("[form.Flex]", "000042"))
            cbProbe.Items.Add(Var.INI.ReadLanguageFile("[form.Flex]", "000043"))
            cbProbe.Items.Add(Var.INI.ReadLanguageFile("[form.Flex]", "000044"))
            cbProbe.Items.Add(Var.INI.ReadLanguageFile("[form.Flex]", "000011"))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Public Sub ShowData(ByRef Data As Flex.tsDACConfig, ByRef Status As Flex.eOutputType)
        Try
            Dim Ch, ChType As Integer

            ' The data channel stores the probe and the measurement type as 3 * probe + type. For
            ' example, channel 7 gives probe 2 and type 1, which selects rbTemp.
            Ch = CInt(Data.DataChannel) \ 3
            ChType = CInt(Data.DataChannel) Mod 3
            ' A probe number past the end of the list falls back to the first entry, so setting
            ' SelectedIndex does not fail.
            If Ch > (cbProbe.Items.Count - 1) Then Ch = 0
            If ChType > 2 Then ChType = 0
            cbProbe.SelectedIndex = Ch

            If ChType = 0 Then rbHumi.Checked = True
            If ChType = 1 Then rbTemp.Checked = True
            If ChType = 2 Then rbCalc.Checked = True

            txtLow.Text = CStr(Data.Range_Low)
            txtHigh.Text = CStr(Data.Range_High)

            ' If no case matches the status, the label keeps its old text.
            If Status = Flex.eOutputType.undef Then lblType.Text = "???"
            If Status = Flex.eOutputType.OUT0_1V Then lblType.Text = "0..1V"
            If Status = Flex.eOutputType.OUT0_5V Then lblType.Text = "0..5V"
            If Status = Flex.eOutputType.OUT0_10V Then lblType.Text = "0..10V"
            If Status = Flex.eOutputType.OUT0_20mA Then lblType.Text = "0..20mA"
            If Status = Flex.eOutputType.OUT4_20mA Then lblType.Text = "4..20mA"
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Function GetData() As Flex.tsDACConfig
        Dim Output As New Flex.tsDACConfig
        Try
            Dim Ch, ChType As Integer

            Ch = cbProbe.SelectedIndex
            If rbHumi.Checked Then ChType = 0
            If rbTemp.Checked Then ChType = 1
            If rbCalc.Checked Then ChType = 2

            ' This reverses the split in ShowData: probe 1 with rbTemp gives 3 * 1 + 1 = 4.
            Output.DataChannel = CType(3 * Ch + ChType, Flex.eDataChannel)
            Output.Range_Low = CInt(txtLow.Text)
            Output.Range_High = CInt(txtHigh.Text)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ' Rethrowing after logging keeps the caller from getting a half-filled config, for
            ' example when a range box holds text that is not a number.
            Throw
        End Try
        Return Output
    End Function

    Private Sub cbProbe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProbe.SelectedIndexChanged
        Try
            ' The fifth entry allows only rbHumi, so GetData then gives 3 * 4 + 0 = 12.
            If cbProbe.SelectedIndex = 4 Then
                rbHumi.Checked = True
                rbHumi.Enabled = False
                rbTemp.Enabled = False
                rbCalc.Enabled = False
            Else
                'Fühlerverw.
                rbHumi.Enabled = True
                rbTemp.Enabled = True
                rbCalc.Enabled = True
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class

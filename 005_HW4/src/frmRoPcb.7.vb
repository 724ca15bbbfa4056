' Part of the device-properties form that handles what happens after its controls are built. It
' marks the form as changed when any input is edited, switches panels and relay tabs, and runs
' on-device tests (sensor quality, plausibility, relay set points) through Device.TestCommand. It
' also writes a new serial number, chooses which protocol fields to show, and checks firmware
' files against the connected device. Most handlers read or write the shared Device object, and
' several refresh labels from Device.Properties. Exceptions in most handlers are passed to
' Var.Event_Logg instead of reaching the user.
Imports System.Text.RegularExpressions

Partial Public Class frmRoPcb
    Inherits MyBaseForm

#Region "private Classes, Struckturen"

    ''' <summary>
    ''' Each private class in this region is a read-only pair of a display name and a HygroClip enum
    ''' value, fixed at construction; this one holds an eTempUnit.
    ''' </summary>
    Private Class Unit
        Private myName As String
        Private myValue As IxlaVia.HygroClip.DeviceProperties.eTempUnit
        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HygroClip.DeviceProperties.eTempUnit)
            myName = Name
            myValue = Value
        End Sub
        ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ReadOnly Property Value() As IxlaVia.HygroClip.DeviceProperties.eTempUnit
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Name/value pair for an eEndstufe choice.
    ''' </summary>
    Private Class Endstufe
        Private myName As String
        Private myValue As IxlaVia.HygroClip.DeviceProperties.eEndstufe
        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HygroClip.DeviceProperties.eEndstufe)
            myName = Name
            myValue = Value
        End Sub
        ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ReadOnly Property Value() As IxlaVia.HygroClip.DeviceProperties.eEndstufe
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Name/value pair for an eDataSelect choice.
    ''' </summary>
    Private Class OutSelect
        Private myName As String
        Private myValue As IxlaVia.HygroClip.DeviceProperties.eDataSelect
        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HygroClip.DeviceProperties.eDataSelect)
            myName = Name
            myValue = Value
        End Sub
        ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ReadOnly Property Value() As IxlaVia.HygroClip.DeviceProperties.eDataSelect
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Name/value pair for an eCalculation choice.
    ''' </summary>
    Private Class Calc
        Private myName As String
        Private myValue As IxlaVia.HygroClip.DeviceProperties.eCalculation
        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HygroClip.DeviceProperties.eCalculation)
            myName = Name
            myValue = Value
        End Sub
        ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ReadOnly Property Value() As IxlaVia.HygroClip.DeviceProperties.eCalculation
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Name/value pair for an eBacklight choice.
    ''' </summary>
    Private Class BackLightMode
        Private myName As String
        Private myValue As IxlaVia.HygroClip.DeviceProperties.eBacklight
        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HygroClip.DeviceProperties.eBacklight)
            myName = Name
            myValue = Value
        End Sub
        ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ReadOnly Property Value() As IxlaVia.HygroClip.DeviceProperties.eBacklight
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Name/value pair for an eDisplayMode choice.
    ''' </summary>
    Private Class DisplayMode
        Private myName As String
        Private myValue As IxlaVia.HygroClip.DeviceProperties.eDisplayMode
        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HygroClip.DeviceProperties.eDisplayMode)
            myName = Name
            myValue = Value
        End Sub
        ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ReadOnly Property Value() As IxlaVia.HygroClip.DeviceProperties.eDisplayMode
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Name/value pair for an eRelais choice.
    ''' </summary>
    Private Class Relais
        Private myName As String
        Private myValue As IxlaVia.HygroClip.DeviceProperties.eRelais
        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HygroClip.DeviceProperties.eRelais)
            myName = Name
            myValue = Value
        End Sub
        ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ReadOnly Property Value() As IxlaVia.HygroClip.DeviceProperties.eRelais
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Name/value pair for an eRelaisAlarm choice.
    ''' </summary>
    Private Class RelaisAlarm
        Private myName As String
        Private myValue As IxlaVia.HygroClip.DeviceProperties.eRelaisAlarm
        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HygroClip.DeviceProperties.eRelaisAlarm)
            myName = Name
            myValue = Value
        End Sub
        ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ReadOnly Property Value() As IxlaVia.HygroClip.DeviceProperties.eRelaisAlarm
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Name/value pair for an eProtocollMode choice.
    ''' </summary>
    Private Class UserProtMode
        Private myName As String
        Private myValue As IxlaVia.HygroClip.DeviceProperties.eProtocollMode
        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HygroClip.DeviceProperties.eProtocollMode)
            myName = Name
            myValue = Value
        End Sub
        ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ReadOnly Property Value() As IxlaVia.HygroClip.DeviceProperties.eProtocollMode
            Get
                Return myValue
            End Get
        End Property
    End Class

#End Region

    ''' <summary>
    ''' Walks the child controls of TempControl and hooks each input's change event to
    ''' HandleControlChange. It recurses into Panel, GroupBox, TabControl, TabPage, SplitContainer,
    ''' FlowLayoutPanel and TableLayoutPanel, so inputs nested at any depth inside those containers
    ''' are covered. Controls of other types are ignored and not descended into.
    ''' </summary>
    Private Sub AddHandlerToControls(ByVal TempControl As Control)
        For Each TempControl In TempControl.Controls
            ' Text boxes of all three kinds report edits through TextChanged; the other inputs
            ' need their own event, wired by the helpers below.
            If TypeOf TempControl Is TextBox Or TypeOf TempControl Is MaskedTextBox Or TypeOf TempControl Is RichTextBox Then
                AddHandler TempControl.TextChanged, AddressOf HandleControlChange
            ElseIf TypeOf TempControl Is ComboBox Then
                AddSpecialHandlerComboBox(TempControl)
            ElseIf TypeOf TempControl Is CheckBox Then
                AddSpecialHandlerCheckBox(TempControl)
            ElseIf TypeOf TempControl Is RadioButton Then
                AddSpecialHandlerRadioButton(TempControl)
            ElseIf TypeOf TempControl Is Panel Or _
                   TypeOf TempControl Is GroupBox Or _
                   TypeOf TempControl Is TabControl Or _
                   TypeOf TempControl Is TabPage Or _
                   TypeOf TempControl Is SplitContainer Or _
                   TypeOf TempControl Is FlowLayoutPanel Or _
                   TypeOf TempControl Is TableLayoutPanel Then
                AddHandlerToControls(TempControl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Combo boxes report a new choice through SelectedValueChanged rather than TextChanged.
    ''' </summary>
    Private Sub AddSpecialHandlerComboBox(ByVal TempControl As ComboBox)
        AddHandler TempControl.SelectedValueChanged, AddressOf HandleControlChange
    End Sub

    Private Sub AddSpecialHandlerNumericUpDown(ByVal TempControl As NumericUpDown)
        AddHandler TempControl.ValueChanged, AddressOf HandleControlChange
    End Sub

    Private Sub AddSpecialHandlerDateTimePicker(ByVal TempControl As DateTimePicker)
        AddHandler TempControl.ValueChanged, AddressOf HandleControlChange
    End Sub

    Private Sub AddSpecialHandlerCheckBox(ByVal TempControl As CheckBox)
        AddHandler TempControl.CheckedChanged, AddressOf HandleControlChange
    End Sub

    Private Sub AddSpecialHandlerRadioButton(ByVal TempControl As RadioButton)
        AddHandler TempControl.CheckedChanged, AddressOf HandleControlChange
    End Sub

    ''' <summary>
    ''' Shared handler for every hooked input, so any edit sets DataIsChanged. The adopt button is
    ''' enabled only when the current user holds the WriteToDevice right, and it stays disabled
    ''' otherwise.
    ''' </summary>
    Private Sub HandleControlChange(ByVal sender As Object, ByVal e As System.EventArgs)
        DataIsChanged = True
        btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
    End Sub

#Region "Panel Wechsel"
    ''' <summary>
    ''' Brings the advanced panel in front of the others and clears the tree selection, so no tree
    ''' node stays highlighted while a menu-chosen panel is showing.
    ''' </summary>
    Private Sub tsmAdvancedSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAdvancedSettings.Click
        pnlAdvanced.BringToFront()
        TreeView1.SelectedNode = Nothing
    End Sub
    Private Sub tsmProtSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmProtSettings.Click
        pnlUserProtocoll.BringToFront()
        TreeView1.SelectedNode = Nothing
    End Sub
#End Region

#Region "Sensor Test"

    ''' <summary>
    ''' Runs device test 20 and shows the result as sensor quality. The test is refused with a
    ''' tooltip when quality checking is off and the version text fails the check below.
    ''' </summary>
    Private Sub llMeasureQuality_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llMeasureQuality.LinkClicked
        Try
            Dim strPopUp As String
            ' Substring(1, 3) skips the first character of the version, e.g. "V1.5-2" gives "1.5".
            ' This is compared as text with "1.2", so "1.5" passes and "1.0" is blocked.
            If Not Device.SensorQuality.Enable And Device.Measure.Version.Substring(1, 3) < "1.2" Then
                strPopUp = LNG("$225Bitte zuerst aktivieren")
                ' The tooltip is shown twice, anchored at CheckBox3 with an offset of (5, 16),
                ' first for 10 ms and then for 3000 ms.
                ToolTip1.Show(strPopUp, CheckBox3, 5, 16, 10)
                ToolTip1.Show(strPopUp, CheckBox3, 5, 16, 3000)
                Exit Sub
            End If

            ' The text is set and Refresh is forced so "measuring" is painted before the UI thread
            ' blocks in Sleep and in the device call.
            lblQuality.Text = LNG("$221wird gemessen...")
            lblQuality.Refresh()
            Threading.Thread.Sleep(500)

            ' Test number 20 is also used by the plausibility check below; each reads the first
            ' result field.
            Device.Test.TestNumber = 20
            If Device.TestCommand(Device.Test, 0) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                ShowQualityResult(Val(Device.Test.Result(0)))

                ' The extra hint appears only when the probe humidity is below
                ' SensorQuality.MinHumidity and the test returned exactly 255.
                If Device.Measure.Probe(0).Humi < Device.SensorQuality.MinHumidity And Val(Device.Test.Result(0)) = 255 Then
                    strPopUp = LNG("$222Sensorqualität konnte nicht gemessen werden") & vbNewLine & _
                               LNG("$223") & vbNewLine & _
                               LNG("$224Siehe xxx")
                    ToolTip1.Show(strPopUp, lblQuality, 10)
                    ToolTip1.Show(strPopUp, lblQuality, 3000)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the quality check: repaint the label, pause 500 ms, run test 20 and pass
    ''' Result(0) to ShowPlausibilityResult. No precondition check is done here.
    ''' </summary>
    Private Sub llPlausibility_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llPlausibility.LinkClicked
        Try
            lblPlausibility.Text = LNG("$303wird gemessen...")
            lblPlausibility.Refresh()
            Threading.Thread.Sleep(500)

            Device.Test.TestNumber = 20
            If Device.TestCommand(Device.Test, 0) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                ShowPlausibilityResult(Val(Device.Test.Result(0)))
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Relais Einstellungen"

    ''' <summary>
    ''' Shows relay 1's panel and marks its label bold and underlined while relay 2's label becomes
    ''' underlined only.
    ''' </summary>
    Private Sub lblRelais1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRelais1.Click
        Try
            ' Both fonts are built from lblRelais1's font in both handlers, so the two labels stay
            ' the same family and size.
            Dim font1 As New Font(lblRelais1.Font, FontStyle.Bold Or FontStyle.Underline)
            Dim font2 As New Font(lblRelais1.Font, FontStyle.Underline)

            pnlRelais1.BringToFront()
            SetLabelFont(lblRelais1, font1)
            SetLabelFont(lblRelais2, font2)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub lblRelais2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRelais2.Click
        Try
            Dim font1 As New Font(lblRelais1.Font, FontStyle.Bold Or FontStyle.Underline)
            Dim font2 As New Font(lblRelais1.Font, FontStyle.Underline)

            pnlRelais2.BringToFront()
            SetLabelFont(lblRelais2, font1)
            SetLabelFont(lblRelais1, font2)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Assigns NewFont to Target and disposes whichever font is no longer in use. If the label did
    ''' not keep NewFont, NewFont is thrown away. Otherwise the old font is disposed, unless it is
    ''' the parent's font, which a label without its own font reports as its Font and which the
    ''' parent still uses.
    ''' </summary>
    Private Sub SetLabelFont(ByVal Target As Label, ByVal NewFont As Font)
        Dim OldFont As Font = Target.Font
        Target.Font = NewFont
        If Target.Font IsNot NewFont Then
            NewFont.Dispose()
        ElseIf Target.Parent Is Nothing OrElse OldFont IsNot Target.Parent.Font Then
            OldFont.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Reads the analog set point of relay 0 or 1 through device test 3 and shows it in engineering
    ''' units, along with the value minus that relay's hysteresis.
    ''' </summary>
    Private Sub UpdateAnalogSollwert(ByVal RelaisNumber As Integer)
        Try
            Dim AdcValue As Single
            Dim AdcInUnit As Single

            Device.Test.TestNumber = 3
            ' The parameter is the relay number followed by ";", e.g. "0;" for relay 0.
            Device.Test.Parameter = Format(RelaisNumber, "0") & ";"

            If Device.TestCommand(Device.Test, 0) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                ' An empty result array leaves the labels unchanged.
                If Device.Test.Result.Length < 1 Then Exit Sub

                AdcValue = Val(Device.Test.Result(0))
                If RelaisNumber = 0 Then
                    ' Scales the raw reading to a 0..1 fraction with the relay's ADC factor, then
                    ' maps it onto the Low..Hi range. Example: raw 512, factor 1024, range 0..100
                    ' gives 50.0, and with hysteresis 2 Label46 shows 48.0.
                    AdcInUnit = AdcValue / Device.MFG.ADCFactor1
                    AdcInUnit = AdcInUnit * (Device.Properties.ADC1Hi - Device.Properties.ADC1Low) + Device.Properties.ADC1Low
                    Label8.Text = Format(AdcInUnit, "0.0")
                    Label46.Text = Format(AdcInUnit - Device.Properties.Relais1Hysterese, "0.0")
                End If

                If RelaisNumber = 1 Then
                    AdcValue = Val(Device.Test.Result(0))
                    AdcInUnit = AdcValue / Device.MFG.ADCFactor2
                    AdcInUnit = AdcInUnit * (Device.Properties.ADC2Hi - Device.Properties.ADC2Low) + Device.Properties.ADC2Low
                    Label13.Text = Format(AdcInUnit, "0.0")
                    Label48.Text = Format(AdcInUnit - Device.Properties.Relais2Hysterese, "0.0")
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' LinkLabel2 refreshes relay index 1 (Label13/Label48), and LinkLabel1 below refreshes relay
    ''' index 0 (Label8/Label46).
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        UpdateAnalogSollwert(1)
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        UpdateAnalogSollwert(0)
    End Sub

#End Region

#Region "Serialnumber ändern"
    ''' <summary>
    ''' Asks for a new serial number, writes it to the device's MFG block and, on success, updates
    ''' the label and the local records.
    ''' </summary>
    Private Sub SerienummerÄndernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerienummerÄndernToolStripMenuItem.Click
        Dim NewSerNum As String
        ' Accepts only 1 to 8 digits. An empty reply is treated as cancel before this check.
        Dim RegEx As New System.Text.RegularExpressions.Regex("^[0-9]{1,8}$")
        Try
            NewSerNum = InputBox(LNG("$230Serienummer eingeben") & vbNewLine & vbNewLine & LNG("$231Vorsicht, Garantieverlust"))
            If NewSerNum = "" Then Exit Sub
            If Not RegEx.IsMatch(NewSerNum) Then
                MsgBox(LNG("$232ungültige Serienummer (Nur Zahlen)"))
                Exit Sub
            End If

            ' Pads to 8 digits and prefixes "00", so every stored serial is 10 characters: "1234"
            ' becomes "0000001234".
            NewSerNum = "00" & NewSerNum.PadLeft(8, "0").Substring(0, 8)
            Device.MFG.SerialNumber = NewSerNum
            Device.MFG.WriteMode = IxlaVia.HygroClip.DeviceMFG.eWriteMode.WRITE_SERIALNUMBER

            If Device.Write(Device.MFG, -1) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                MsgBox(LNG("$233Neue Serienummer geschrieben (" & NewSerNum & ")"))
                ' INI and unit database entries are updated only for a direct connection, not when
                ' communicating via HCC or HygroLog.
                If Not Device.CommViaHCC And Not Device.CommViaHygroLog Then
                    IniFile.StrUnit(INI_Index).sUnitSerialNumber = NewSerNum
                    Var.StrMyUnitDB(INI_Index).MySerieNummer = NewSerNum
                End If
                lblDeviceSerialData.Text = NewSerNum
            Else
                MsgBox(LNG("$234Kommunikationsfehler"))
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Blocks typing the device's configured start character into this field.
    ''' </summary>
    Private Sub TextBox22_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox22.KeyPress
        If e.KeyChar = Chr(Device.Properties.StartChar) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Rejects the minus key so the field cannot take a negative sign; TextBox18 below does the
    ''' same.
    ''' </summary>
    Private Sub TextBox13_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox13.KeyPress
        If e.KeyChar = "-" Then e.Handled = True
    End Sub

    Private Sub TextBox18_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox18.KeyPress
        If e.KeyChar = "-" Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the protocol settings layout. Every optional field is hidden first and CheckBox6 is
    ''' shown, then the fields for the current mode are shown. The layout follows
    ''' Device.Properties.ProtocolMode, not the combo box's own index.
    ''' </summary>
    Private Sub cbProtMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProtMode.SelectedIndexChanged

        Try
            If Device Is Nothing Then Exit Sub

            Label52.Visible = False
            TextBox22.Visible = False

            Label54.Visible = False
            TextBox21.Visible = False
            ' TextBox21 is re-enabled here because Modbus mode disables it, and switching away
            ' must give it back.
            TextBox21.Enabled = True
            Label55.Visible = False
            TextBox25.Visible = False
            tbCRLF.Visible = False
            llCR.Visible = False
            llLF.Visible = False
            llChar.Visible = False

            Label56.Visible = False
            TextBox24.Visible = False

            Label53.Visible = False
            cbProtData1.Visible = False

            Label57.Visible = False
            cbProtData2.Visible = False

            Label58.Visible = False
            cbProtData3.Visible = False

            CheckBox6.Visible = True

            'bestimmt welche Eingaben zu sehen sind
            Select Case Device.Properties.ProtocolMode
                ' User mode shows every field, including the CR/LF/character links for picking the
                ' stop character and TextBox24.
                Case IxlaVia.HygroClip.DeviceProperties.eProtocollMode.User
                    Label52.Visible = True
                    TextBox22.Visible = True
                    Label54.Visible = True
                    TextBox21.Visible = True
                    Label55.Visible = True
                    llCR.Visible = True
                    llLF.Visible = True
                    llChar.Visible = True
                    ' ShowStopChar runs after Label55 is made visible, because it does nothing
                    ' while that label is hidden.
                    ShowStopChar()
                    Label56.Visible = True
                    TextBox24.Visible = True

                    Label53.Visible = True
                    cbProtData1.Visible = True

                    Label57.Visible = True
                    cbProtData2.Visible = True

                    Label58.Visible = True
                    cbProtData3.Visible = True

                Case IxlaVia.HygroClip.DeviceProperties.eProtocollMode.Modbus
                    CheckBox6.Visible = False
                    ' The ":" is written to the text box before the stop character is forced;
                    ' ShowStopChar then shows "<LF>".
                    TextBox21.Text = ":"
                    ' Modbus always uses ":" in TextBox21 and LF as the stop character.
                    ' TextBox21 is disabled below so it cannot be edited.
                    Device.Properties.StopChar = 10
                    Label52.Visible = True
                    TextBox22.Visible = True
                    Label54.Visible = True
                    TextBox21.Visible = True
                    TextBox21.Enabled = False
                    Label55.Visible = True
                    ShowStopChar()
                    Label53.Visible = True
                    cbProtData1.Visible = True

                    Label57.Visible = True
                    cbProtData2.Visible = True

                    Label58.Visible = True
                    cbProtData3.Visible = True

                ' I2c hides only CheckBox6, and Normal keeps the all-hidden layout with CheckBox6
                ' visible.
                Case IxlaVia.HygroClip.DeviceProperties.eProtocollMode.I2c
                    CheckBox6.Visible = False

                Case IxlaVia.HygroClip.DeviceProperties.eProtocollMode.Normal
            End Select
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the stop character either as a "&lt;LF&gt;"/"&lt;CR&gt;" caption in tbCRLF or as the
    ''' literal character in the editable TextBox25. Only one of the two is visible at a time.
    ''' </summary>
    Private Sub ShowStopChar()
        Try
            If Label55.Visible Then
                If Device.Properties.StopChar = 10 Then
                    tbCRLF.Text = LNG("$256<LF>")
                    tbCRLF.Visible = True
                    TextBox25.Visible = False
                ElseIf Device.Properties.StopChar = 13 Then
                    tbCRLF.Text = LNG("$255<CR>")
                    tbCRLF.Visible = True
                    TextBox25.Visible = False
                Else
                    tbCRLF.Visible = False
                    TextBox25.Visible = True
                    ' Any other code is shown as its character, e.g. 35 shows "#".
                    TextBox25.Text = Chr(Device.Properties.StopChar)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCR.LinkClicked
        Device.Properties.StopChar = 13
        ShowStopChar()
    End Sub

    Private Sub llLF_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llLF.LinkClicked
        Device.Properties.StopChar = 10
        ShowStopChar()
    End Sub

    ''' <summary>
    ''' Switches to a custom stop character. Only a CR or LF value is replaced with "#"; an existing
    ''' custom character is kept.
    ''' </summary>
    Private Sub llChar_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChar.LinkClicked
        If Device.Properties.StopChar = 10 Or Device.Properties.StopChar = 13 Then
            Device.Properties.StopChar = Asc("#")
        End If
        ShowStopChar()
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click

        ' The unit type from the INI file is parsed with Val, so non-numeric text becomes 0 and
        ' falls through to the default help page. Ranges cover whole families, e.g. 45 opens the
        ' HF4 page.
        Select Case CInt(Val(IniFile.StrUnit(INI_Index).sUnitType))
            Case 30 To 39
                Hw4Help.ShowDocument(Hw4Help.Category.Properties_HF3)
            Case 40 To 49
                Hw4Help.ShowDocument(Hw4Help.Category.Properties_HF4)
            Case 60 To 69
                Hw4Help.ShowDocument(Hw4Help.Category.Properties_HF6)
            Case 70 To 79
                Hw4Help.ShowDocument(Hw4Help.Category.Properties_HF7)
            Case 21
                Hw4Help.ShowDocument(Hw4Help.Category.Properties_HP21)
            Case 101
                Hw4Help.ShowDocument(Hw4Help.Category.Properties_EWHS)
            Case 102, 103
                Hw4Help.ShowDocument(Hw4Help.Category.Properties_XB)
            Case 4
                Hw4Help.ShowDocument(Hw4Help.Category.Properties_XA)
            Case 105
                Hw4Help.ShowDocument(Hw4Help.Category.Properties_TF5)
            Case 6
                Hw4Help.ShowDocument(Hw4Help.Category.Properties_HC2AWUSB)
            Case Else
                Hw4Help.ShowDocument(Hw4Help.Category.Properties_RoPCB)
        End Select
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ' Using disposes the About form once the modal dialog closes.
        Using Frm As New frmabout
            Frm.ShowDialog()
        End Using
    End Sub


#Region "Adjustment Errors"
    ''' <summary>
    ''' CheckBox3 turns the quality-related inputs on or off. TextBox3 and ckbEnableKomp are touched
    ''' only while lblSQualityPercentError is enabled. TextBox3 needs both CheckBox3 and
    ''' ckbEnableKomp checked.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        TextBox11.Enabled = CheckBox3.Checked
        TextBox9.Enabled = CheckBox3.Checked
        TextBox8.Enabled = CheckBox3.Checked
        If lblSQualityPercentError.Enabled Then
            TextBox3.Enabled = CheckBox3.Checked
            ckbEnableKomp.Enabled = CheckBox3.Checked
            If Not ckbEnableKomp.Checked Then TextBox3.Enabled = False
        End If
    End Sub

    Private Sub ckbEnableKomp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbEnableKomp.CheckedChanged
        ' Mirrors the rule above from the other side: TextBox3 follows ckbEnableKomp only while
        ' CheckBox3 is checked.
        If (CheckBox3.Checked) Then TextBox3.Enabled = ckbEnableKomp.Checked
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        TextBox7.Enabled = CheckBox4.Checked
        TextBox12.Enabled = CheckBox4.Checked
    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        TextBox29.Enabled = CheckBox8.Checked
    End Sub
    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        TextBox26.Enabled = CheckBox7.Checked
        TextBox27.Enabled = CheckBox7.Checked
    End Sub
#End Region

    ''' <summary>
    ''' Closes with Cancel only when BindingValid is False; when it is True this handler does
    ''' nothing.
    ''' </summary>
    Private Sub btnCancel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseUp
        If Not BindingValid Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Switches the device between Aw and relative-humidity mode, sets the matching unit text, and
    ''' refreshes the bound controls' values with ResetBindings(False) before ApplyHumiValues uses
    ''' them.
    ''' </summary>
    Private Sub cbAwMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Device.MFG.AwUnit = cbAwMode.Checked
        If Device.MFG.AwUnit Then Device.Properties.HumiUnit = "Aw" Else Device.Properties.HumiUnit = "rh"
        PropertiesBinding.ResetBindings(False)

        ApplyHumiValues()
    End Sub

    ''' <summary>
    ''' Validates a firmware container file for the connected device in three steps: required fields
    ''' present, device ID listed, and device version at least the container's minimum update
    ''' version. Each failure sets lblStatus and returns False.
    ''' </summary>
    Private Function checkRofFile(ByVal filePath As String) As Boolean
        Dim fileName As String = IO.Path.GetFileName(filePath)
        Dim firmwareContainer = IxlaVia.FirmwareContainer.LoadFromFile(filePath)
        With firmwareContainer
            If IsNothing(.FirmwareData) Or IsNothing(.FirmwareFileName) Or _
                IsNothing(.FirmwareVersion) Or IsNothing(.MinUpdateVersion) Or _
                .MaxLineLenght = 0 Or _
                IsNothing(.StartChar) Or IsNothing(.ValidDeviceIDs) Then
                lblStatus.Text = LNG("$074keine gültige Datei")
                Return False
            End If
        End With

        Dim FirmwareValidDeviceIDs As List(Of String)
        ' The ID list may be separated by commas, semicolons or spaces. The device's key is IDChar
        ' followed by DeviceID, and it must match an entry exactly.
        FirmwareValidDeviceIDs = New List(Of String)(firmwareContainer.ValidDeviceIDs.Split(","c, ";"c, " "c))
        If Not FirmwareValidDeviceIDs.Contains(Device.MFG.IDChar & Device.MFG.DeviceID) Then
            lblStatus.Text = LNG("$306Firware nicht für diese Gerät")
            Return False
        End If

        ' "V" and "B" are removed and the text before the first "-" is parsed, so "V1.5-2" gives
        ' 1.5. If parsing fails the device falls back to 0 and the minimum falls back to 100, so
        ' the check then fails for typical versions.
        Dim minver As Single = Tools.GetSingleFromString(Device.Measure.Version.Replace("V", "").Replace("B", "").Split("-")(0), 0)
        Dim firmware As Single = Tools.GetSingleFromString(firmwareContainer.MinUpdateVersion, 100)

        If minver < firmware Then
            lblStatus.Text = LNG("$307keine gültige Datei")
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Accepts a hex firmware file only if its name starts with the trimmed device name and the
    ''' device's current version is below 3.
    ''' </summary>
    Private Function checkHexFile(ByVal filePath As String) As Boolean
        Dim fileName As String = IO.Path.GetFileName(filePath)
        If Not fileName.StartsWith(Device.MFG.DeviceName.Trim) Then
            lblStatus.Text = LNG("$074keine gültige Datei")
            Return False
        End If
        ' A cloned number format with "." as the decimal separator makes "2.10" parse as 2.1
        ' whatever the user's culture. Text that does not parse throws from Decimal.Parse, since
        ' there is no handler in this function.
        Dim NumberFormatInfo As System.Globalization.NumberFormatInfo = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.Clone
        NumberFormatInfo.NumberDecimalSeparator = "."

        If CType(Decimal.Parse(Device.Measure.Version.Replace("V", "").Replace("B", "").Split("-")(0), NumberFormatInfo), Double) >= 3 Then
            lblStatus.Text = LNG("$074keine gültige Datei")
            Return False
        End If
        Return True
    End Function

End Class

' Holds the HL20 properties form's change tracking, serial-number writing, device clock sync,
' dialogs and firmware-file checks. The small nested classes pair a display name with a device
' enum value and are fixed once built. AddHandlerToControls walks the control tree and routes
' every supported edit event to HandleControlChange, which sets the shared DataIsChanged flag and
' enables btAdopt according to the user's write right. The serial-number and clock handlers write
' to Device and then refresh the form, INI and unit data from the result. checkRofFile and
' checkHexFile each stop at the first failed rule, show the reason in lblStatus and return False.
#Region "Imports"

Imports IxlaVia
Imports IxlaVia.HygroClip.DeviceProperties

#End Region

Partial Public Class frmHL20
    Inherits MyBaseForm

#Region "Declarations"

    '========================================================================================
    'Declarations
    '========================================================================================

#End Region

#Region "Properties"

    '========================================================================================
    'Properties
    '========================================================================================

#End Region

#Region "Klasse"

    ''' <summary>
    ''' Read-only pair of display text and temperature-unit value. Both are set only in the
    ''' constructor, so an instance never changes after creation.
    ''' </summary>
    Private Class Unit

        Private myName As String
        Private myValue As IxlaVia.HygroClip.DeviceProperties.eTempUnit

        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HygroClip.DeviceProperties.eTempUnit)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As IxlaVia.HygroClip.DeviceProperties.eTempUnit
            Get
                Return myValue
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Same fixed name/value pattern as Unit, holding a calculation setting instead of a
    ''' temperature unit.
    ''' </summary>
    Private Class Calc

        Private myName As String
        Private myValue As IxlaVia.HygroClip.DeviceProperties.eCalculation

        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HygroClip.DeviceProperties.eCalculation)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As IxlaVia.HygroClip.DeviceProperties.eCalculation
            Get
                Return myValue
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Same fixed name/value pattern, holding a backlight setting.
    ''' </summary>
    Private Class BackLightMode

        Private myName As String
        Private myValue As IxlaVia.HygroClip.DeviceProperties.eBacklight

        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HygroClip.DeviceProperties.eBacklight)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As IxlaVia.HygroClip.DeviceProperties.eBacklight
            Get
                Return myValue
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Same fixed name/value pattern, holding a display-mode setting.
    ''' </summary>
    Private Class DisplayMode

        Private myName As String
        Private myValue As IxlaVia.HygroClip.DeviceProperties.eDisplayMode

        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HygroClip.DeviceProperties.eDisplayMode)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As IxlaVia.HygroClip.DeviceProperties.eDisplayMode
            Get
                Return myValue
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Same fixed name/value pattern, holding an HL20 display-timeout value.
    ''' </summary>
    Private Class LCDTimeout

        Private myName As String
        Private myValue As IxlaVia.HL20.HL20Properties.eDisplayTimeout

        Sub New(ByVal Name As String, ByVal Value As IxlaVia.HL20.HL20Properties.eDisplayTimeout)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As IxlaVia.HL20.HL20Properties.eDisplayTimeout
            Get
                Return myValue
            End Get
        End Property

    End Class

#End Region

#Region "Sub's/Function's"

    '========================================================================================
    'Sub's/Function's
    '========================================================================================

    Private Sub AddHandlerToControls(ByVal TempControl As System.Windows.Forms.Control)
        ' The parameter is reused as the loop variable, but For Each reads the Controls collection
        ' once before the first assignment, so the loop covers the children of the control that
        ' was passed in. Calling this twice on the same tree attaches every handler twice; each
        ' copy only sets the same flag.
        For Each TempControl In TempControl.Controls
            ' Select Case True runs the first case whose TypeOf test holds. Any other control
            ' type, such as a Label or Button, gets no handler.
            Select Case True
                Case TypeOf TempControl Is System.Windows.Forms.TextBox, TypeOf TempControl Is System.Windows.Forms.MaskedTextBox, TypeOf TempControl Is System.Windows.Forms.RichTextBox
                    AddHandler TempControl.TextChanged, AddressOf HandleControlChange
                Case TypeOf TempControl Is System.Windows.Forms.ComboBox
                    AddSpecialHandlerComboBox(CType(TempControl, System.Windows.Forms.ComboBox))
                Case TypeOf TempControl Is System.Windows.Forms.CheckBox
                    AddSpecialHandlerCheckBox(CType(TempControl, System.Windows.Forms.CheckBox))
                Case TypeOf TempControl Is System.Windows.Forms.RadioButton
                    AddSpecialHandlerRadioButton(CType(TempControl, System.Windows.Forms.RadioButton))
                ' Container types are searched recursively, so input controls nested at any depth,
                ' for example in a GroupBox on a TabPage, are tracked too.
                Case TypeOf TempControl Is System.Windows.Forms.Panel, TypeOf TempControl Is System.Windows.Forms.GroupBox, TypeOf TempControl Is System.Windows.Forms.TabControl, TypeOf TempControl Is System.Windows.Forms.TabPage, TypeOf TempControl Is System.Windows.Forms.SplitContainer, TypeOf TempControl Is System.Windows.Forms.FlowLayoutPanel, TypeOf TempControl Is System.Windows.Forms.TableLayoutPanel
                    AddHandlerToControls(TempControl)
            End Select
        Next TempControl
    End Sub

    Private Sub AddSpecialHandlerComboBox(ByVal TempControl As System.Windows.Forms.ComboBox)
        ' Combo boxes report edits through SelectedValueChanged, so picking a list entry also
        ' marks the data as changed.
        AddHandler TempControl.SelectedValueChanged, AddressOf HandleControlChange
    End Sub

    Private Sub AddSpecialHandlerNumericUpDown(ByVal TempControl As System.Windows.Forms.NumericUpDown)
        AddHandler TempControl.ValueChanged, AddressOf HandleControlChange
    End Sub

    Private Sub AddSpecialHandlerDateTimePicker(ByVal TempControl As System.Windows.Forms.DateTimePicker)
        AddHandler TempControl.ValueChanged, AddressOf HandleControlChange
    End Sub

    Private Sub AddSpecialHandlerCheckBox(ByVal TempControl As System.Windows.Forms.CheckBox)
        AddHandler TempControl.CheckedChanged, AddressOf HandleControlChange
    End Sub

    Private Sub AddSpecialHandlerRadioButton(ByVal TempControl As System.Windows.Forms.RadioButton)
        AddHandler TempControl.CheckedChanged, AddressOf HandleControlChange
    End Sub

    Private Sub HandleControlChange(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any tracked edit marks the form's data as changed, even if the user later types the old
        ' value back.
        DataIsChanged = True
        ' The Adopt button is enabled only when the user holds the WriteToDevice right, so a user
        ' without it sees the change flagged but cannot apply it.
        btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
    End Sub

#End Region

#Region "Menu: 'Datei'-Menu"

    '########################################################################################
    'Menu
    '########################################################################################

#Region "Menu: 'Datei'-Menu"

    '########################################################################################
    'Menu: 'Datei'-Menu
    '########################################################################################

    Private Sub SerienummerÄndernToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SerienummerÄndernToolStripMenuItem.Click
        Dim myNr As String
        ' Accepts one to eight digits and nothing else, so signs, spaces and letters are rejected.
        Dim TempregexCheck As New System.Text.RegularExpressions.Regex("^[0-9]{1,8}$")
        '-----------------
        Try
            myNr = InputBox(LNG("$230Serienummer eingeben") + vbCrLf + vbCrLf + LNG("$231Vorsicht, Garantieverlust"))
            ' An empty reply, which is also what Cancel returns from InputBox, leaves without a
            ' message.
            If myNr = "" Then Return
            If Not TempregexCheck.IsMatch(myNr) Then
                MsgBox(LNG("$232ungültige Serienummer (Nur Zahlen)"))
            Else
                ' Pads to eight digits and prefixes "00", giving ten characters. For example,
                ' "123" becomes "00000123" and then "0000000123". The regex already caps the input
                ' at eight digits, so Substring(0, 8) never cuts anything off.
                myNr = "00" + myNr.PadLeft(8, "0"c).Substring(0, 8)
                Device.MFG.SerialNumber = myNr
                ' The write mode must be set before Write so that the MFG block is sent as a
                ' serial-number write.
                Device.MFG.WriteMode = HygroClip.DeviceMFG.eWriteMode.WRITE_SERIALNUMBER
                If Device.Write(Device.MFG) = AsciiProtocol.eCODE.SUCCESS Then
                    MsgBox(LNG("$233Neue Serienummer geschrieben (" + myNr + ")"))
                    ' The INI entry and the unit database row at INI_Index are updated only for a
                    ' direct connection, not when the device is reached through HCC or HygroLog.
                    If Not Device.CommViaHCC And Not Device.CommViaHygroLog Then
                        IniFile.StrUnit(INI_Index).sUnitSerialNumber = myNr
                        Var.StrMyUnitDB(INI_Index).MySerieNummer = myNr
                    End If
                    ' The label shows the new number after any successful write, whatever the
                    ' connection type.
                    lblDeviceSerialData.Text = myNr
                Else
                    MsgBox(LNG("$234Kommunikationsfehler"))
                End If
            End If
        Catch ex As Exception
            ' Failures are only logged, and the user gets no message.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#End Region

#Region "Input Validation"

    Private Sub TextBox22_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Blocks typing the device protocol's start character, so it cannot end up inside this
        ' text.
        If e.KeyChar = Chr(Device.Properties.StartChar) Then e.Handled = True
    End Sub

    Private Sub TextBox13_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Blocks a typed minus sign. KeyPress filters only keystrokes, not pasted text.
        If e.KeyChar = "-" Then e.Handled = True
    End Sub

    Private Sub TextBox18_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = "-" Then e.Handled = True
    End Sub

#End Region

#Region "Menü: 'Info'-Menü "

    '########################################################################################
    'MDI: 'Info'-Menü
    '########################################################################################

#Region "MDI-Menü: 'Help'-Menu"

    '----------------------------------------------------------------------------------------
    'MDI-Menü: 'Help'-Menu
    '----------------------------------------------------------------------------------------

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ' Opens the help document for the HL20 properties category.
        Hw4Help.ShowDocument(Hw4Help.Category.Properties_HL20)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim vFrmAbout As frmabout
        vFrmAbout = New frmabout()
        ' The dialog is modal, and ShowDialog does not dispose the form when it closes, so Dispose
        ' is called explicitly afterwards.
        vFrmAbout.ShowDialog()
        vFrmAbout.Dispose()
    End Sub

#End Region

#End Region

    Private Sub btnCancel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseUp
        ' Cancel closes the form only while BindingValid is False. Otherwise the click does
        ' nothing here.
        If BindingValid = False Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub llUpdateTime_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUpdateTime.LinkClicked
        Dim holdsettime As New HL20.HL20TimeInfo
        Try
            ' Returns before any device access when write protection is active.
            If CheckWriteProtection() = False Then Exit Sub

            ' The HL20TimeInfo object is written as created, with no members set here.
            If Device.Write(holdsettime) = AsciiProtocol.eCODE.SUCCESS Then
                ' Waits 1.5 seconds after a successful write before reading the status back.
                Threading.Thread.Sleep(1500)
                Device.Read(Device.StatusInfo)
                ' Re-assigning the data source refreshes the bound status fields with the newly
                ' read values.
                StatusInfoBinding.DataSource = Device.StatusInfo
                ' Records a time-change user event tagged with the device name and serial number.
                Var.INI.WriteUserEvt(Now(), Var.eUserEventType.TIMECHANGE, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber)
            End If
            ' Hides the progress bar whether or not the write succeeded, but this line is skipped
            ' if an exception is thrown.
            pbProgress.Visible = False

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Validates a firmware container file in three steps: all required fields are present, this
    ''' device's ID is listed, and the running firmware version is at least the file's minimum
    ''' update version.
    ''' </summary>
    Private Function checkRofFile(ByVal filePath As String) As Boolean
        Dim myFileName As String = System.IO.Path.GetFileName(filePath)

        Dim myFirmwareFileContainer As IxlaVia.FirmwareContainer = IxlaVia.FirmwareContainer.LoadFromFile(filePath)

        With myFirmwareFileContainer
            ' Or evaluates every test, and any single missing field or a MaxLineLenght of zero
            ' rejects the file.
            If .FirmwareData Is Nothing Or .FirmwareFileName Is Nothing Or .FirmwareVersion Is Nothing Or .MinUpdateVersion Is Nothing Or .MaxLineLenght = 0 Or .StartChar Is Nothing Or .ValidDeviceIDs Is Nothing Then
                lblStatus.Text = LNG("$074keine gültige Datei")
                Return False
            End If
        End With

        ' Splits the ID list on commas, semicolons and spaces. For example, "A12, A13" gives
        ' "A12", "" and "A13"; the empty entry never matches a real ID.
        Dim myDeviveIDs As New System.Collections.Generic.List(Of String)(myFirmwareFileContainer.ValidDeviceIDs.Split(New Char() {CChar(","), CChar(";"), CChar(" ")}))

        ' The lookup key is IDChar followed directly by DeviceID, so the file must list both parts
        ' joined together.
        If Not myDeviveIDs.Contains(Device.MFG.IDChar & Device.MFG.DeviceID) Then
            lblStatus.Text = LNG("$306Firware nicht für diese Gerät")
            Return False
        End If

        ' Strips V and B and keeps the text before the first dash. For example, "V2.10-B3" becomes
        ' "2.10-3", and the part parsed is "2.10".
        Dim myCheckVersion As Single = Tools.GetSingleFromString(Device.Measure.Version.Replace("V", "").Replace("B", "").Split(New Char() {CChar("-")})(0), 0)
        Dim myCheckMinUpdateVersion As Single = Tools.GetSingleFromString(myFirmwareFileContainer.MinUpdateVersion, 100)


        ' Only a strictly lower version fails, so a device already at the minimum version passes.
        If myCheckVersion < myCheckMinUpdateVersion Then
            lblStatus.Text = LNG("$307Aktuelle Firmware kann nicht updatet werden")
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Accepts a hex firmware file only when its name starts with the trimmed device name and the
    ''' running firmware is below version 3.
    ''' </summary>
    Private Function checkHexFile(ByVal filePath As String) As Boolean
        Dim myFileName As String = System.IO.Path.GetFileName(filePath)
        If myFileName.StartsWith(Device.MFG.DeviceName.Trim()) Then
            ' The current culture's NumberFormat is read-only, so a clone is needed before
            ' changing the decimal separator.
            Dim myNumberFormat As Globalization.NumberFormatInfo = CType(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.Clone, Globalization.NumberFormatInfo)
            myNumberFormat.NumberDecimalSeparator = "."
            ' Parses with "." as the decimal separator in any culture. For example, "V2.5-B1"
            ' gives 2.5, which passes, while "3.0" fails. Text that cannot be parsed makes
            ' Decimal.Parse throw, and that exception goes to the caller.
            Dim myFirmware As Double = Convert.ToDouble(Decimal.Parse(Device.Measure.Version.Replace("V", "").Replace("B", "").Split(New Char() {CChar("-")})(0), myNumberFormat))
            If myFirmware >= 3 Then
                lblStatus.Text = LNG("$074keine gültige Datei")
                Return False
            End If
        Else
            lblStatus.Text = LNG("$074keine gültige Datei")
            Return False
        End If
        Return True
    End Function

End Class

' Handlers in this part of frmHP23 edit settings held in Device.Properties and send test commands
' through Device.TestCommand. Clicking lblAn2, lblAn3 or lblAn4 highlights that label and rebinds
' DACBinding to one DAC entry, while keeping the form's DataIsChanged flag and the btAdopt button
' in step. The link labels send single commands and then hide pbProgress, or run a formula check
' that reports its outcome in message boxes. checkRofFile and checkHexFile accept or reject a
' firmware file and, on rejection, write the reason to lblStatus. The nested classes are fixed
' name/value pairs.
Imports System.Threading
Imports IxlaVia
Imports IxlaVia.AsciiProtocol

Partial Public Class frmHP23
    Inherits HW4.MyBaseForm

    ''' <summary>
    ''' Marks lblAn2 as the selected label and binds its entry, DAC(1), which is one below the
    ''' label's number. lblAn3 and lblAn4 follow the same steps with DAC(2) and DAC(3).
    ''' </summary>
    Private Sub lblAn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAn2.Click
        ' All four labels are reset every time, so exactly one label ends up highlighted, whatever
        ' was selected before.
        lblAn1.BackColor = Color.Transparent
        lblAn2.BackColor = Color.FromArgb(200, 200, 220)
        lblAn3.BackColor = Color.Transparent
        lblAn4.BackColor = Color.Transparent

        lblAn1.Font = New Font(lblAn1.Font.FontFamily, lblAn1.Font.Size, FontStyle.Regular)
        lblAn2.Font = New Font(lblAn2.Font.FontFamily, lblAn2.Font.Size, FontStyle.Bold)
        lblAn3.Font = New Font(lblAn3.Font.FontFamily, lblAn3.Font.Size, FontStyle.Regular)
        lblAn4.Font = New Font(lblAn4.Font.FontFamily, lblAn4.Font.Size, FontStyle.Regular)

        ' Moving focus away from the bound input controls first lets WinForms validate them and
        ' write any pending edit into the current DAC entry. DoEvents then processes the queued
        ' messages before the data source changes.
        btnOK.Focus()
        Application.DoEvents()

        ' The flag is saved and restored around the rebinding, so switching to another DAC entry
        ' does not by itself count as an edit.
        Dim tmpFlag As Boolean = DataIsChanged

        DACBinding.DataSource = Device.Properties.DAC(1)

        DataIsChanged = tmpFlag

        ' Adopting is offered only when there are unsaved changes and the user has the
        ' WriteToDevice right. VB's And evaluates both sides.
        btAdopt.Enabled = DataIsChanged And meRight(eUserRights.WriteToDevice)
    End Sub

    Private Sub lblAn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAn3.Click
        lblAn1.BackColor = Color.Transparent
        lblAn2.BackColor = Color.Transparent
        lblAn3.BackColor = Color.FromArgb(200, 200, 220)
        lblAn4.BackColor = Color.Transparent

        lblAn1.Font = New Font(lblAn1.Font.FontFamily, lblAn1.Font.Size, FontStyle.Regular)
        lblAn2.Font = New Font(lblAn2.Font.FontFamily, lblAn2.Font.Size, FontStyle.Regular)
        lblAn3.Font = New Font(lblAn3.Font.FontFamily, lblAn3.Font.Size, FontStyle.Bold)
        lblAn4.Font = New Font(lblAn4.Font.FontFamily, lblAn4.Font.Size, FontStyle.Regular)

        btnOK.Focus()
        Application.DoEvents()

        Dim tmpFlag As Boolean = DataIsChanged

        DACBinding.DataSource = Device.Properties.DAC(2)

        DataIsChanged = tmpFlag

        btAdopt.Enabled = DataIsChanged And meRight(eUserRights.WriteToDevice)
    End Sub

    Private Sub lblAn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAn4.Click
        lblAn1.BackColor = Color.Transparent
        lblAn2.BackColor = Color.Transparent
        lblAn3.BackColor = Color.Transparent
        lblAn4.BackColor = Color.FromArgb(200, 200, 220)

        lblAn1.Font = New Font(lblAn1.Font.FontFamily, lblAn1.Font.Size, FontStyle.Regular)
        lblAn2.Font = New Font(lblAn2.Font.FontFamily, lblAn2.Font.Size, FontStyle.Regular)
        lblAn3.Font = New Font(lblAn3.Font.FontFamily, lblAn3.Font.Size, FontStyle.Regular)
        lblAn4.Font = New Font(lblAn4.Font.FontFamily, lblAn4.Font.Size, FontStyle.Bold)

        btnOK.Focus()
        Application.DoEvents()

        Dim tmpFlag As Boolean = DataIsChanged

        DACBinding.DataSource = Device.Properties.DAC(3)

        DataIsChanged = tmpFlag

        btAdopt.Enabled = DataIsChanged And meRight(eUserRights.WriteToDevice)
    End Sub

#Region " Classes "

    ''' <summary>
    ''' Immutable pair of a caption and a typed value, both fixed at construction. The classes below
    ''' repeat this shape, each for its own enum, and ByteClass for a plain Byte.
    ''' </summary>
    Private Class Unit
        Private myName As String
        Private myValue As HP23.HP23Properties.eUnit

        Public Sub New(ByVal Name As String, ByVal Value As HP23.HP23Properties.eUnit)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As HP23.HP23Properties.eUnit
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class OutSelect
        Private myName As String
        Private myValue As HP23.OutSettings.eDataSelect

        Public Sub New(ByVal Name As String, ByVal Value As HP23.OutSettings.eDataSelect)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As HP23.OutSettings.eDataSelect
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class Calc
        Private myName As String
        Private myValue As HP23.ProbeSettings.eCalculation

        Public Sub New(ByVal Name As String, ByVal Value As HP23.ProbeSettings.eCalculation)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As HP23.ProbeSettings.eCalculation
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class BackLightMode
        Private myName As String
        Private myValue As HP23.HP23Properties.eBacklightMode

        Public Sub New(ByVal Name As String, ByVal Value As HP23.HP23Properties.eBacklightMode)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As HP23.HP23Properties.eBacklightMode
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class BattTyp
        Private myName As String
        Private myValue As HP23.HP23Properties.eBattType

        Public Sub New(ByVal Name As String, ByVal Value As HP23.HP23Properties.eBattType)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As HP23.HP23Properties.eBattType
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class IntervallClass
        Private myName As String
        Private myValue As HP23.HP23Properties.eIntervall

        Public Sub New(ByVal Name As String, ByVal Value As HP23.HP23Properties.eIntervall)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As HP23.HP23Properties.eIntervall
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class BeeperClass
        Private myName As String
        Private myValue As HP23.HP23Properties.eBeepMode

        Public Sub New(ByVal Name As String, ByVal Value As HP23.HP23Properties.eBeepMode)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As HP23.HP23Properties.eBeepMode
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Unlike its siblings, this pair holds a raw Byte rather than an enum member.
    ''' </summary>
    Private Class ByteClass
        Private myName As String
        Private myValue As Byte

        Public Sub New(ByVal Name As String, ByVal Value As Byte)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As Byte
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class DateFormat
        Private myName As String
        Private myValue As HP23.HP23Properties.eDateFormat

        Public Sub New(ByVal Name As String, ByVal Value As HP23.HP23Properties.eDateFormat)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As HP23.HP23Properties.eDateFormat
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class TimeFormat
        Private myName As String
        Private myValue As HP23.HP23Properties.eTimeFormat

        Public Sub New(ByVal Name As String, ByVal Value As HP23.HP23Properties.eTimeFormat)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As HP23.HP23Properties.eTimeFormat
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class LCDFont
        Private myName As String
        Private myValue As HP23.HP23Properties.eView

        Public Sub New(ByVal Name As String, ByVal Value As HP23.HP23Properties.eView)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As HP23.HP23Properties.eView
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class Endstufe
        Private myName As String
        Private myValue As HP23.HP23Properties.eEndstufe

        Public Sub New(ByVal Name As String, ByVal Value As HP23.HP23Properties.eEndstufe)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As HP23.HP23Properties.eEndstufe
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class AutoPowerOff
        Private myName As String
        Private myValue As HP23.HP23Properties.ePowerOff

        Public Sub New(ByVal Name As String, ByVal Value As HP23.HP23Properties.ePowerOff)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As HP23.HP23Properties.ePowerOff
            Get
                Return myValue
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Sends a Beep test with parameter "0;". llBeepOn sends the same test with "1;". The returned
    ''' status is not inspected, and pbProgress is hidden afterwards in either case.
    ''' </summary>
    Private Sub llBeepOff_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llBeepOff.LinkClicked
        Device.TestData.Test = HP23.DeviceTest.eTest.Beep
        Device.TestData.Parameter = "0;"

        Dim cmdStatus = Device.TestCommand(Device.TestData, 0)

        pbProgress.Visible = False
    End Sub

    ''' <summary>
    ''' Both branches set the same nine controls, so their Enabled state always mirrors the
    ''' checkbox: the seven weekday boxes plus the start and stop pickers.
    ''' </summary>
    Private Sub ckbUseActivetime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbUseActivetime.CheckedChanged
        If ckbUseActivetime.Checked Then
            ckbMo.Enabled = True
            ckbDi.Enabled = True
            ckbMi.Enabled = True
            ckbDo.Enabled = True
            ckbFr.Enabled = True
            ckbSa.Enabled = True
            ckbSo.Enabled = True
            dtpStart.Enabled = True
            dtpStop.Enabled = True
        Else
            ckbMo.Enabled = False
            ckbDi.Enabled = False
            ckbMi.Enabled = False
            ckbDo.Enabled = False
            ckbFr.Enabled = False
            ckbSa.Enabled = False
            ckbSo.Enabled = False
            dtpStart.Enabled = False
            dtpStop.Enabled = False
        End If
    End Sub

    Private Sub llBeepOn_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llBeepOn.LinkClicked
        Device.TestData.Test = HP23.DeviceTest.eTest.Beep
        Device.TestData.Parameter = "1;"

        Dim cmdStatus = Device.TestCommand(Device.TestData, 0)

        pbProgress.Visible = False
    End Sub

    ''' <summary>
    ''' CheckedChanged fires when the button is checked and when it is unchecked, so AWMode becomes
    ''' AWQ or AWE and tracks this radio button in both directions.
    ''' </summary>
    Private Sub rbAWQ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAWQ.CheckedChanged
        If rbAWQ.Checked Then
            Device.Properties.AWMode = HP23.HP23Properties.eAWMode.AWQ
        Else
            Device.Properties.AWMode = HP23.HP23Properties.eAWMode.AWE
        End If
    End Sub

    ''' <summary>
    ''' MouseUp is still raised when focus cannot leave a control that failed validation and Click
    ''' is suppressed. This path can therefore close the dialog with Cancel while BindingValid is
    ''' False. When BindingValid is True, this handler does nothing.
    ''' </summary>
    Private Sub btnCancel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseUp
        If BindingValid = False Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub llTestFormula1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTestFormula1.LinkClicked
        CheckFormula(TextBox9)
    End Sub

    Private Sub llTestFormula2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTestFormula2.LinkClicked
        CheckFormula(TextBox16)
    End Sub

    ''' <summary>
    ''' Runs the text of the given box through a formula parser and shows the result. Negative
    ''' results are error codes and anything zero or above means success. Any exception is logged
    ''' and no message box is shown.
    ''' </summary>
    Private Sub CheckFormula(ByVal textBoxRef As TextBox)
        Dim res As Integer

        Try

            ' A DeviceID of "P" selects FormulaParser. Any other ID uses FormulaParserHF8.
            If Device.DeviceID = "P" Then
                res = New CSharpClasses.FormulaParser().DecodeString(textBoxRef.Text)
            Else
                res = New CSharpClasses.FormulaParserHF8().DecodeString(textBoxRef.Text)
            End If

            ' Select Case takes the first matching case, so the three fixed codes must stay above
            ' the general Is < 0 branch, or they would be reported as a position error.
            Select Case res
                Case -10000
                    MsgBox(LNG("$300Klammer fehler"), MsgBoxStyle.Exclamation, LNG("$290"))
                Case -10001
                    MsgBox(LNG("$301Formel zu gross"), MsgBoxStyle.Exclamation, LNG("$290"))
                Case -10002
                    MsgBox(LNG("$302unbekannter Fehler"), MsgBoxStyle.Exclamation, LNG("$290"))
                Case Is < 0
                    ' A positional error packs the position in the last two digits and the extra
                    ' length in the rest. For res = -305: res Mod 100 = -5, which gives start 5.
                    ' res \ 100 = -3 (truncated toward zero), which gives a length of 1 + 3 = 4.
                    ' Characters 5 to 8 are then selected in the box.
                    MsgBox(LNG("$303Fehler an Position") & " " & Str(Math.Abs(res Mod 100)), MsgBoxStyle.Exclamation, LNG("$290"))
                    textBoxRef.Focus()
                    textBoxRef.SelectionStart = Math.Abs(res Mod 100)
                    textBoxRef.SelectionLength = 1 + Math.Abs(res \ 100)
                Case Else
                    MsgBox(LNG("$304Formel ok!"), MsgBoxStyle.Information, LNG("$290"))
            End Select
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Sends test number 16 with "1;". Only if that succeeds does it wait one second and then send
    ''' "0;" twice, 50 ms apart. Both sleeps run on the UI thread, so the form does not respond
    ''' during them.
    ''' </summary>
    Private Sub llTestAwqBeeper_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTestAwqBeeper.LinkClicked

        Try

            Device.TestData.Parameter = "1;"
            Device.TestData.TestNumber = 16
            Dim cmdStatus = Device.TestCommand(Device.TestData, 0)
            If cmdStatus = eCODE.SUCCESS Then
                Device.TestData.Parameter = "0;"
                Thread.Sleep(1000)
                Device.TestCommand(Device.TestData, 0)
                Thread.Sleep(50)
                ' The second "0;" repeats the first unchanged, and neither of their results is
                ' checked.
                Device.TestCommand(Device.TestData, 0)
            End If

            pbProgress.Visible = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Accepts a firmware container only after three checks in order: all required fields are
    ''' present, the device's ID is listed, and the running firmware version is not below
    ''' MinUpdateVersion. Each rejection returns False with its own lblStatus text. On success,
    ''' lblStatus is left unchanged.
    ''' </summary>
    Private Function checkRofFile(ByVal filePath As String) As Boolean

        Dim FileName = System.IO.Path.GetFileName(filePath)

        ' Every member read inside the With block belongs to the single container loaded here.
        With IxlaVia.FirmwareContainer.LoadFromFile(filePath)
            ' A container with any of these members missing, or with MaxLineLenght equal to zero,
            ' is treated as not a valid file.
            If .FirmwareData Is Nothing Or .FirmwareFileName Is Nothing Or .FirmwareVersion Is Nothing Or .MinUpdateVersion Is Nothing _
                Or .MaxLineLenght = 0 Or .StartChar Is Nothing Or .ValidDeviceIDs Is Nothing Then
                lblStatus.Text = LNG("$068keine gültige Datei")
                Return False
            Else

                ' Entries may be separated by commas, semicolons or spaces. Doubled separators
                ' yield empty strings, which can never match a real ID.
                Dim DeviceIDList As New List(Of String)(.ValidDeviceIDs.Split(","c, ";"c, " "c))
                ' The ID compared is IDChar followed directly by DeviceTyp. It must equal one list
                ' entry exactly, and the comparison is case-sensitive.
                If DeviceIDList.Contains(Device.MFG.IDChar & Device.MFG.DeviceTyp) = False Then
                    lblStatus.Text = LNG("$352Firware nicht für diese Gerät")
                    Return False
                ElseIf Tools.GetSingleFromString(Device.Measure.Version.Replace("V", "").Replace("B", "").Split("-"c)(0), 0) < Tools.GetSingleFromString(.MinUpdateVersion, 100) Then
                    lblStatus.Text = LNG("$353Aktuelle Firmware kann nicht updatet werden")
                    Return False
                Else
                    Return True
                End If


            End If
        End With


    End Function

    ''' <summary>
    ''' Only the file name is examined, never the directory. With a trimmed device name of "XY",
    ''' "XY_fw.hex" passes, while "C:\XY\fw.hex" fails. StartsWith is case-sensitive here.
    ''' </summary>
    Private Function checkHexFile(ByVal filePath As String) As Boolean
        Dim FileName = System.IO.Path.GetFileName(filePath)

        If FileName.StartsWith(Device.MFG.DeviceName.Trim()) Then
            Return True
        Else
            lblStatus.Text = LNG("$068keine gültige Datei")
            Return False
        End If

    End Function
End Class

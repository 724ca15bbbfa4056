' Handles the properties-tab actions of a device form: a firmware update from a chosen HEX or ROF
' file, change tracking for editable controls, a protocol viewer, a serial number rewrite, context
' help and cancel-closing. The firmware update first validates the file with checkHexFile or
' checkRofFile, each of which puts the rejection reason into lblStatus. It then flashes through
' Device.FirmwareUpdate and writes the update date and user into Device.Properties.
' AddHandlerToControls walks the control tree so that any hooked edit reaches HandleControlChange,
' which sets DataIsChanged and sets btAdopt according to the user's write right. The nested
' classes pair a display name with an enum or byte value behind read-only Name and Value
' properties.
Imports System.Windows.Forms
Imports IxlaVia
Imports System.Threading
Partial Public Class frmHF53
    Inherits MyBaseForm

#Region "Helper Classes"
    ''' <summary>
    ''' Immutable pairing of a display name with an eUnit value; ByteValue converts the enum with
    ''' CByte, which raises OverflowException for values outside 0 to 255.
    ''' </summary>
    Private Class Unit
        Public Sub New(ByVal Name As String, ByVal Value As HF5.DeviceProperties.eUnit)
            myName = Name
            myValue = Value
        End Sub

        Dim myValue As HF5.DeviceProperties.eUnit
        Dim myName As String

        Public ReadOnly Property [Name]() As String
            Get
                Return myName
            End Get
        End Property
        Public ReadOnly Property [Value]() As HF5.DeviceProperties.eUnit
            Get
                Return myValue
            End Get
        End Property
        Public ReadOnly Property ByteValue() As Byte
            Get
                Return CByte(myValue)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Same read-only name and value pairing as Unit, for eDataSelect, but without a byte view.
    ''' </summary>
    Private Class OutSelect
        Public Sub New(ByVal Name As String, ByVal Value As HF5.DeviceProperties.eDataSelect)
            myName = Name
            myValue = Value
        End Sub

        Dim myName As String
        Dim myValue As HF5.DeviceProperties.eDataSelect

        Public ReadOnly Property [Name]() As String
            Get
                Return myName
            End Get
        End Property
        Public ReadOnly Property [Value]() As HF5.DeviceProperties.eDataSelect
            Get
                Return myValue
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Name and value pair for eCalculation, set once in the constructor.
    ''' </summary>
    Private Class Calc
        Public Sub New(ByVal Name As String, ByVal Value As HF5.DeviceProperties.eCalculation)
            myName = Name
            myValue = Value
        End Sub

        Dim myName As String
        Dim myValue As HF5.DeviceProperties.eCalculation

        Public ReadOnly Property [Name]() As String
            Get
                Return myName
            End Get
        End Property
        Public ReadOnly Property [Value]() As HF5.DeviceProperties.eCalculation
            Get
                Return myValue
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Name and value pair for eBacklight, set once in the constructor.
    ''' </summary>
    Private Class BackLightMode
        Public Sub New(ByVal Name As String, ByVal Value As HF5.DeviceProperties.eBacklight)
            myName = Name
            myValue = Value
        End Sub

        Dim myName As String
        Dim myValue As HF5.DeviceProperties.eBacklight

        Public ReadOnly Property [Name]() As String
            Get
                Return myName
            End Get
        End Property
        Public ReadOnly Property [Value]() As HF5.DeviceProperties.eBacklight
            Get
                Return myValue
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Name and value pair holding a plain Byte instead of an enum.
    ''' </summary>
    Private Class ByteClass
        Public Sub New(ByVal Name As String, ByVal Value As Byte)
            myName = Name
            myValue = Value
        End Sub

        Dim myName As String
        Dim myValue As Byte

        Public ReadOnly Property [Name]() As String
            Get
                Return myName
            End Get
        End Property
        Public ReadOnly Property [Value]() As Byte
            Get
                Return myValue
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Name and value pair for eEndstufe, set once in the constructor.
    ''' </summary>
    Private Class Endstufe
        Public Sub New(ByVal Name As String, ByVal Value As HF5.DeviceProperties.eEndstufe)
            myName = Name
            myValue = Value
        End Sub

        Dim myName As String
        Dim myValue As HF5.DeviceProperties.eEndstufe

        Public ReadOnly Property [Name]() As String
            Get
                Return myName
            End Get
        End Property
        Public ReadOnly Property [Value]() As HF5.DeviceProperties.eEndstufe
            Get
                Return myValue
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Name and value pair for ePowerOff, set once in the constructor.
    ''' </summary>
    Private Class AutoPowerOff
        Public Sub New(ByVal Name As String, ByVal Value As HF5.DeviceProperties.ePowerOff)
            myName = Name
            myValue = Value
        End Sub

        Dim myName As String
        Dim myValue As HF5.DeviceProperties.ePowerOff

        Public ReadOnly Property [Name]() As String
            Get
                Return myName
            End Get
        End Property
        Public ReadOnly Property [Value]() As HF5.DeviceProperties.ePowerOff
            Get
                Return myValue
            End Get
        End Property
    End Class

#End Region
#Region "Properties Tab"
    ''' <summary>
    ''' Runs the whole update: write-protection check, confirmation, file choice, validation by
    ''' extension, flash, then stamping the properties. Any exception restores the default cursor
    ''' and is logged with its stack trace.
    ''' </summary>
    Private Sub tsmUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUpdate.Click
        ' Firmware Update
        Dim ofd As New OpenFileDialog

        Try
            ' When CheckWriteProtection returns False, the handler ends before any dialog appears.
            If Not CheckWriteProtection() Then Exit Sub
            ' Only an explicit Yes proceeds; No and Cancel both end without a message.
            If MsgBox(LNG("$201Warnung"), MsgBoxStyle.YesNoCancel, LNG("$202Update")) = MsgBoxResult.Yes Then
                ofd.Filter = "Firmware (*.HEX;*ROF)|*.HEX;*.ROF;"
                ' An empty DirectoryProperties falls back to the default SYS file path as the
                ' starting folder.
                If IniFile.StrHW4Set.DirectoryProperties = "" Then
                    ofd.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
                Else
                    ofd.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
                End If

                If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' This is the bare file name. It is used for the extension check and the event
                    ' log entry.
                    Dim outFileName As String = IO.Path.GetFileName(ofd.FileName)
                    Dim extension As String = IO.Path.GetExtension(outFileName)
                    Dim fileisOK As Boolean = False
                    ' ToLower makes the extension test case-insensitive, so "FW.HEX" and "fw.hex"
                    ' both go to checkHexFile. Any other extension leaves fileisOK False, and the
                    ' handler ends without a status message.
                    If extension.ToLower.Equals(".hex") Then
                        fileisOK = checkHexFile(ofd.FileName)
                    ElseIf extension.ToLower.Equals(".rof") Then
                        fileisOK = checkRofFile(ofd.FileName)
                    End If
                    If fileisOK Then
                        lblStatus.Text = LNG("$059Erase..") ' aktuelle Firmware wird gelöscht

                        Cursor = Cursors.WaitCursor
                        Refresh()
                        ' The 2 s pause before writing properties runs only after a successful
                        ' flash. A failed write gets one retry after another 2 s, and the labels
                        ' are set only if the properties were stored. The flash is logged in either
                        ' case.
                        If Device.FirmwareUpdate(ofd.FileName) = True Then
                            Threading.Thread.Sleep(2000)
                            Device.Properties.UpdateDate = Now ' es wird separat geschrieben
                            ' Update_ID takes the license serial number through CInt; the label
                            ' below shows it padded to eight digits, so 1234 appears as
                            ' "00001234".
                            Device.Properties.Update_ID = CInt(IniFile.StrLiscense.lLiscenseSNR) ' User
                            ' The update write mode applies only to the write below. The success
                            ' path and the failed-retry path both set WriteMode back to
                            ' WRITE_PROPERTIES, so later property writes from the form do not
                            ' carry it.
                            Device.Properties.WriteMode = HF5.DeviceProperties.eWriteMode.WRITE_UPDATE_FDA
                            ' The empty Then branch means a first-time success falls straight
                            ' through to the label updates.
                            If Device.Write(Device.Properties, -1) = AsciiProtocol.eCODE.SUCCESS Then
                            Else
                                Threading.Thread.Sleep(2000)
                                If Device.Write(Device.Properties, -1) <> AsciiProtocol.eCODE.SUCCESS Then
                                    Device.Properties.WriteMode = HF5.DeviceProperties.eWriteMode.WRITE_PROPERTIES
                                    lblStatus.Text = LNG("$061Error")
                                    Var.INI.WriteUserEvt(Now, 344, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & outFileName)
                                    Cursor = Cursors.Default
                                    Exit Sub
                                End If
                            End If
                            Device.Properties.WriteMode = HF5.DeviceProperties.eWriteMode.WRITE_PROPERTIES
                            lblFWUpdDate.Text = Device.Properties.UpdateDate.ToShortDateString & " " & Device.Properties.UpdateDate.ToShortTimeString
                            lblFWUpdID.Text = Format(Device.Properties.Update_ID, "00000000") ' User
                            ' The version label is refreshed only if reading Measure succeeds;
                            ' otherwise it keeps the old version text.
                            If Device.Read(Device.Measure) = AsciiProtocol.eCODE.SUCCESS Then
                                lblDeviceVersionData.Text = Device.Measure.Version
                            End If
                            lblStatus.Text = LNG("$060Update beendet")
                            Var.INI.WriteUserEvt(Now, 344, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & outFileName)
                        Else
                            ' A failed flash hides the progress bar and writes no user event,
                            ' unlike the property-write paths above.
                            lblStatus.Text = LNG("$061Error")
                            pbProgress.Visible = False
                        End If
                        Cursor = Cursors.Default
                    End If
                End If
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Recursively hooks HandleControlChange onto text boxes, masked and rich text boxes, combo
    ''' boxes, check boxes and radio buttons, and descends into the listed container types. The For
    ''' Each collection is evaluated once, so reusing TempControl as the loop variable does not
    ''' change which collection is walked. Calling this twice on the same tree attaches each handler
    ''' twice.
    ''' </summary>
    Private Sub AddHandlerToControls(ByVal TempControl As Control)
        For Each TempControl In TempControl.Controls
            If TypeOf (TempControl) Is TextBox Or TypeOf (TempControl) Is MaskedTextBox Or TypeOf (TempControl) Is RichTextBox Then
                AddHandler TempControl.TextChanged, AddressOf HandleControlChange
            ElseIf TypeOf (TempControl) Is ComboBox Then
                AddSpecialHandlerComboBox(TempControl)
            ElseIf TypeOf (TempControl) Is CheckBox Then
                AddSpecialHandlerCheckBox(TempControl)
            ElseIf TypeOf (TempControl) Is RadioButton Then
                AddSpecialHandlerRadioButton(TempControl)
            ElseIf TypeOf (TempControl) Is Panel Or TypeOf (TempControl) Is GroupBox Or TypeOf (TempControl) Is TabControl Or TypeOf (TempControl) Is TabPage Or TypeOf (TempControl) Is SplitContainer Or TypeOf (TempControl) Is FlowLayoutPanel Or TypeOf (TempControl) Is TableLayoutPanel Then
                AddHandlerToControls(TempControl)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Hooks SelectedValueChanged. Like the other hooks, it fires on programmatic changes too, so
    ''' loading values into controls after hooking already marks the data as changed.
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
    ''' Every hooked edit sets DataIsChanged. btAdopt is enabled only if the user holds the
    ''' WriteToDevice right, and is set to disabled otherwise.
    ''' </summary>
    Private Sub HandleControlChange(ByVal sender As Object, ByVal e As EventArgs)
        DataIsChanged = True
        btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
    End Sub

#End Region

    ''' <summary>
    ''' Builds the protocol text with GenerateProtocoll(False) and shows it in a non-modal
    ''' frmShowTextFile owned by the main form. The &gt; "" string comparison holds only for
    ''' non-empty text; VB compares Nothing as empty, so an empty or Nothing result shows no window.
    ''' </summary>
    Private Sub ProtokollErstellenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
        Try
            Dim strProtokoll As String = GenerateProtocoll(False)
            If strProtokoll > "" Then
                Dim FM As New frmShowTextFile(strProtokoll)
                FM.Show()
                FM.Owner = frmMain.GetMainRef()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Prompts for a new serial number of one to eight digits and stores it as ten characters. On a
    ''' successful device write it also updates the INI entry and the label, then sends the
    ''' SoftwareInit test command.
    ''' </summary>
    Private Sub SerienummerÄndernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerienummerÄndernToolStripMenuItem.Click
        Dim NewSerial As String

        Dim check As New System.Text.RegularExpressions.Regex("^[0-9]{1,8}$")

        Try
            NewSerial = InputBox(LNG("$230Serienummer eingeben (10 Zeichen)") & vbNewLine & LNG("$231Vorsicht, Garantieverlust"))
            ' InputBox returns an empty string on Cancel, so cancelling exits here without a
            ' message.
            If NewSerial = "" Then Exit Sub
            If Not check.IsMatch(NewSerial) Then
                MsgBox(LNG("$232ungültige Serienummer (Muss aus 10 Zeichen bestehen)"))
                Exit Sub
            End If
            ' The input is left-padded to eight digits and prefixed with "00", so "4711" becomes
            ' "0000004711". Substring(0, 8) never cuts anything, because the regex allows at most
            ' eight digits.
            NewSerial = "00" & NewSerial.PadLeft(8, "0"c).Substring(0, 8)
            Device.MFG.SerialNumber = NewSerial
            Device.MFG.WriteMode = 2
            If Device.Write(Device.MFG, -1) = AsciiProtocol.eCODE.SUCCESS Then
                MsgBox(LNG("$233Neue Serienummer geschrieben") & NewSerial & ")")
                IniFile.StrUnit(INI_Index).sUnitSerialNumber = NewSerial
                lblDeviceSerialData.Text = NewSerial
                ' The SoftwareInit test command is sent only after a successful write, and its
                ' result is not checked.
                Device.TestData.Test = HF5.DeviceTest.eTest.SoftwareInit
                Device.TestCommand(Device.TestData, 0)
            Else : MsgBox(LNG("$234Kommunikationsfehler"))
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' DeviceID "P" is tested first. Otherwise the unit type from the INI file picks the topic:
    ''' integer division maps 150 to 159 to the HygroMet topic (153 \ 10 = 15), 101 maps to the
    ''' HFM53 topic, and everything else maps to HF5. Val of non-numeric text gives 0, which falls
    ''' to the HF5 topic.
    ''' </summary>
    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Dim unitType As Integer = CInt(Val(IniFile.StrUnit(INI_Index).sUnitType))
        If Device.DeviceID = "P" Then
            Hw4Help.ShowDocument(Hw4Help.Category.Properties_HP22)
        ElseIf unitType \ 10 = 15 Then
            Hw4Help.ShowDocument(Hw4Help.Category.Properties_HygroMetMP)
        ElseIf unitType = 101 Then
            Hw4Help.ShowDocument(Hw4Help.Category.Properties_HFM53)
        Else
            Hw4Help.ShowDocument(Hw4Help.Category.Properties_HF5)
        End If
    End Sub
    ''' <summary>
    ''' The about box is shown modally and disposed once it closes.
    ''' </summary>
    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim s As New frmabout
        s.ShowDialog()
        s.Dispose()
    End Sub

    ''' <summary>
    ''' The form closes with Cancel only while BindingValid is False; otherwise this MouseUp handler
    ''' does nothing.
    ''' </summary>
    Private Sub btnCancel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseUp
        If BindingValid = False Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Loads the firmware container and rejects it in three cases: a required field is Nothing or
    ''' MaxLineLenght is zero, the device's IDChar plus DeviceType is not listed, or the current
    ''' firmware version is below MinUpdateVersion. Each rejection sets its own status text before
    ''' returning False.
    ''' </summary>
    Private Function checkRofFile(ByVal filePath As String) As Boolean
        Dim fileName As String = IO.Path.GetFileName(filePath)

        Dim fwc As FirmwareContainer = FirmwareContainer.LoadFromFile(filePath)

        'Checks optionaly the integrity
        Dim myList As List(Of String)
        With fwc
            If (.FirmwareData Is Nothing) Or (.FirmwareFileName Is Nothing) Or (.FirmwareVersion Is Nothing) Or (.MinUpdateVersion Is Nothing) Or (.MaxLineLenght = 0) Or (.StartChar Is Nothing) Or (.ValidDeviceIDs Is Nothing) Then
                lblStatus.Text = LNG("$068keine gültige Datei")
                Return False
            Else
            End If
        End With
        ' The ID list is split on commas, semicolons and spaces, so "A12, B34" yields "A12", ""
        ' and "B34". The empty entry matches nothing, and Contains requires an exact,
        ' case-sensitive match.
        myList = New List(Of String)(fwc.ValidDeviceIDs.Split(","c, ";"c, " "c))
        If Not myList.Contains(Device.MFG.IDChar & Device.MFG.DeviceType) Then 'that would cause a HW4-Error
            lblStatus.Text = LNG("$311Firware nicht für diese Gerät")
            Return False
        End If
        'Check if could be possibly updated
        If Tools.GetSingleFromString(Device.Measure.Version.Replace("V", "").Replace("B", "").Split("-"c)(0), 0) < Tools.GetSingleFromString(fwc.MinUpdateVersion, 100) Then
            lblStatus.Text = LNG("$312Aktuelle Firmware kann nicht updatet werden")
            Return False
        Else
        End If
        Return True
    End Function

    ''' <summary>
    ''' Accepts a HEX file only if its file name starts with the trimmed device name. With a device
    ''' name of "HF53 ", "HF53_v2.hex" passes, while "hf53.hex" fails because StartsWith is
    ''' case-sensitive.
    ''' </summary>
    Private Function checkHexFile(ByVal filePath As String) As Boolean
        Dim fileName As String = IO.Path.GetFileName(filePath)

        If fileName.StartsWith(Device.MFG.DeviceName.Trim) Then
        Else
            lblStatus.Text = LNG("$068keine gültige Datei")
            Return False
        End If
        Return True
    End Function
End Class 'frmHF53

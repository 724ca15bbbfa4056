' Code-behind for the device settings dialog, split across partial class files. A background
' worker reads the device. When it completes, its handler binds the form's BindingSources to the
' device objects and enables, disables or hides controls according to the device's capability
' flags. It also fills the read-only property labels. Combo boxes are bound by name to properties
' of PropertiesBinding, so they show values once that binding gets its data source. Before a
' write, GetUnboundData clamps out-of-range values and copies the accuracy checkbox into the
' properties. Progress events from Device drive the status bar while data is written.
Imports System.ComponentModel



Partial Public Class frmHL20
    Inherits MyBaseForm

#Region " HL20 "

#Region " private form methods "

    ''' <summary>
    ''' Reacts to the end of the background read. Only the SUCCESS result code binds the data and
    ''' configures the form; any other result marks communication as failed and leaves the bindings
    ''' without data. Any exception is logged and swallowed, so the steps already applied stay in
    ''' place and the rest are skipped.
    ''' </summary>
    Private Sub backgroundWorker1_completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ThreadWorker.RunWorkerCompleted
        Try

            ' e.Result rethrows the worker's exception if the worker failed. In that case control
            ' jumps to the Catch and CommunicationStatus is left unchanged.
            If e.Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then

                'Abbruch Grund
                Me.CommunicationStatus = eStatus.Success

                'Statusinfo anzeigen
                lblStatus.Text = LNG("$002OK")

                'Bindings setzen
                Me.PropertiesBinding.DataSource = Device.Properties
                ' From here on, every control bound through these BindingSources shows and edits
                ' the device objects directly.
                Me.StatusInfoBinding.DataSource = Device.StatusInfo
                Me.SensorQualityBinding.DataSource = Device.SensorQuality

                'initialisiere TextboxHandler
                InitTextBoxValidation(Me)

                'Calculation Feuchtesensor
                If Device.MFG.DeviceID = 121 Then 'Sensor CF kann keine Calculation --> wird immer ausgeblendet
                    ' Device ID 121 has no calculation, so every humidity, calculation and alert
                    ' input is locked for it, whatever the other flags below say.
                    cbCalc.Enabled = False
                    cbDisplay.Enabled = False
                    txtUnitHumi.Enabled = False
                    CheckBox1.Enabled = False
                    CheckBox5.Enabled = False
                    txtFix1.Enabled = False
                    ckbAlertHumi.Enabled = False
                    txtHumiLow.Enabled = False
                    txtHumiHigh.Enabled = False
                    txtHumiHysterese.Enabled = False
                    ckbAlertCalc.Enabled = False
                    txtCalcLow.Enabled = False
                    txtCalcHigh.Enabled = False
                    txtCalcHysterese.Enabled = False
                End If

                ''Simulator kann keine Feuchte messen
                If Device.MFG.Simulator = True Then
                    ' On the simulator, both fixed-value checkboxes are forced on and locked. The
                    ' blocks after this one can still hide them or disable CheckBox1 again, but
                    ' they do not undo the checked state.
                    CheckBox1.Enabled = False
                    CheckBox1.Checked = True
                    CheckBox2.Enabled = False
                    CheckBox2.Checked = True
                End If

                'Fixwerte disablen
                If Not Device.MFG.FixedValues Then
                    ' Hiding only affects the display. A checkbox that was checked above stays
                    ' checked.
                    CheckBox1.Visible = False
                    CheckBox2.Visible = False
                    txtFix1.Visible = False
                    txtFix2.Visible = False
                End If

                ' Disable Hummi CheckBox if SW does not measure Humidity
                If Not Device.MFG.HumiMeasure Then
                    CheckBox1.Enabled = False
                    txtFix1.Enabled = False
                End If

                'Display disable wenn nicht vorhanden
                If Not Device.MFG.LCD Then
                    ' The node is removed by position, so the display node must be the fourth
                    ' top-level node. If the tree has fewer nodes, the exception ends this handler
                    ' before the remaining labels are filled.
                    TreeView1.Nodes(3).Remove()
                Else
                    If Not Device.StatusInfo.Display Then
                        lblDisplay.Text &= "  (" & LNG("$064Nicht angeschlossen") & ")"
                    End If
                End If

                'Backlight disable wenn nicht vorhanden
                If Not Device.MFG.Backlight Then
                    cbBacklight.Enabled = False
                End If


                'Checkbox Anzeige Genauigkeit
                If CType(Device.Properties, IxlaVia.HygroClip.DeviceProperties).DisplayAccuracy() = 2 Then
                    ' Only the value 2 checks the box. Any other value leaves the designer state.
                    ' GetUnboundData maps the box back to 1 or 2.
                    ckbAccuracy.Checked = True
                End If

                'Schutz

                If Device.Properties.Protection() = True Then
                    lblProtectionData.Text = LNG("$005Ein")
                Else
                    lblProtectionData.Text = LNG("$004Aus")
                End If

                'Eigenschaften Software
                If Device.FDAInfo.PropertyDate = #1/1/2000# Then
                    ' The placeholder date compared here means no entry was ever recorded, so "--"
                    ' is shown and the ID is blanked. Otherwise the ID is zero-padded to eight
                    ' digits, for example 1234 becomes "00001234".
                    lblFdaDate.Text = "--"
                    lblFdaId.Text = ""
                Else
                    lblFdaDate.Text = Device.FDAInfo.PropertyDate.ToShortDateString & " " & Device.FDAInfo.PropertyDate.ToShortTimeString
                    lblFdaId.Text = Format(Device.FDAInfo.PropertyID, "00000000")
                End If
                If Device.FDAInfo.UpdateDate = #1/1/2000# Then
                    ' Same placeholder rule as above, applied to the firmware update record.
                    lblFWUpdDate.Text = "--"
                    lblFWUpdID.Text = ""
                Else
                    lblFWUpdDate.Text = Device.FDAInfo.UpdateDate.ToShortDateString & " " & Device.FDAInfo.UpdateDate.ToShortTimeString
                    lblFWUpdID.Text = Format(Device.FDAInfo.UpdateID, "00000000")
                End If

                ' Eigenschaften Hardware
                lblDeviceNameData.Text = Device.MFG.DeviceName
                lblDeviceVersionData.Text = Device.Measure.Version
                ' The "0" format rounds the hardware version to a whole number, so any fractional
                ' part is not shown.
                lblHWVersionData.Text = Format(Device.MFG.HWVersion, "0")
                lblDeviceSerialData.Text = Device.Measure.Serialnumber

                ' The displayed ID is the product ID, a dash, and the whole seconds from the fixed
                ' reference date to the production date. For example, ProdID 5 produced one minute
                ' after the reference gives "5-60". A production date before the reference gives a
                ' negative number.
                lblDeviceID.Text = Format(Device.MFG.ProdID, "0") & "-" & Format(DateDiff(DateInterval.Second, #1/1/2007#, Device.MFG.ProdDate), "0")

            Else

                ' The bindings are not set on this path, so the bound controls remain empty.
                CommunicationStatus = eStatus.Failed

                'Statusinfo anzeigen
                lblStatus.Text = LNG("$007Lesefehler")

            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' RunWorkerCompleted is posted back to this UI thread. DoEvents keeps pumping messages so that
    ''' the completion can run; without it the loop would never end. Adopt starts disabled and is
    ''' enabled only after a change, such as the contrast command.
    ''' </summary>
    Private Sub frmHF53_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            While ThreadWorker.IsBusy
                'Auf ende von Backgroundworker warten
                System.Windows.Forms.Application.DoEvents()
            End While

            'Eventhandler an Steuerlemente zum markieren der Daten hinzufügen
            AddHandlerToControls(Me)
            btAdopt.Enabled = False
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Translates a control tree. A numeric Tag greater than zero becomes a six-digit key in the
    ''' "[form.RoPcb]" section, so Tag "42" looks up "000042". A non-empty result replaces Text;
    ''' otherwise the designer text stays. Menu items and tree nodes are not child controls, so they
    ''' are handled separately. The type checks use exact types, so subclasses of these controls are
    ''' not handled here.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            Dim Trans As String
            If Val(Contr.Tag) > 0 Then
                Trans = Var.INI.ReadLanguageFile("[form.RoPcb]", Format(Val(Contr.Tag), "000000"))
                ' VB treats Nothing as an empty string, so a missing entry fails this test and the
                ' text is kept.
                If Trans > "" Then
                    Contr.Text = Trans
                End If
            End If

            If Contr.Controls.Count > 0 Then
                For Each ChildContr As Control In Contr.Controls
                    InitLanguage(ChildContr)
                Next
            End If

            If Contr.GetType Is GetType(MenuStrip) Then
                For Each item As ToolStripMenuItem In DirectCast(Contr, MenuStrip).Items
                    InitMenu(item)
                Next
            End If

            If Contr.GetType Is GetType(ContextMenuStrip) Then
                For Each item As ToolStripMenuItem In DirectCast(Contr, ContextMenuStrip).Items
                    InitMenu(item)
                Next
            End If

            If Contr.GetType Is GetType(TreeView) Then
                For Each item As TreeNode In DirectCast(Contr, TreeView).Nodes
                    InitTreeNode(item)
                Next
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same Tag-to-key rule as InitLanguage, applied depth-first to each node and all of
    ''' its descendants.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            Dim Trans As String
            If Val(Node.Tag) > 0 Then
                Trans = Var.INI.ReadLanguageFile("[form.RoPcb]", Format(Val(Node.Tag), "000000"))
                If Trans > "" Then
                    Node.Text = Trans
                End If
            End If
            'rekursiv aufrufen
            For Each Child As TreeNode In Node.Nodes
                InitTreeNode(Child)
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same Tag rule for menu items. Only sub-items that are exactly ToolStripMenuItem are
    ''' followed, so separators and other item kinds are skipped.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            Dim Trans As String
            If Val(Menu.Tag) > 0 Then
                Trans = Var.INI.ReadLanguageFile("[form.RoPcb]", Format(Val(Menu.Tag), "000000"))
                If Trans > "" Then
                    Menu.Text = Trans
                End If
            End If
            'rekursiv aufrufen
            For Each submen As ToolStripItem In Menu.DropDownItems
                If submen.GetType() Is GetType(ToolStripMenuItem) Then
                    InitMenu(DirectCast(submen, ToolStripMenuItem))
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Text constants have the form "$" plus three key digits plus fallback text. For example,
    ''' "$002OK" looks up key "000002" and falls back to "OK", while "$162_1min" falls back to
    ''' "_1min". A key of 000 skips the lookup. A constant shorter than four characters throws and
    ''' returns "???".
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Dim intLen As Integer
        Dim strTmp As String = Nothing
        Try
            intLen = CInt(Val(TextConst.Substring(1, 3)))
            If intLen > 0 Then
                strTmp = Var.INI.ReadLanguageFile("[form.RoPcb]", Format(intLen, "000000"))
            End If
            ' In VB, comparing with "" also matches Nothing. The fallback removes the first
            ' character and the key digits, so "$050Writing" becomes "Writing".
            If strTmp = "" Then
                strTmp = TextConst.Remove(0, 4)
            End If
            Return strTmp
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try

    End Function

    ''' <summary>
    ''' Builds the panel backgrounds and the bound combo boxes, and applies licence and user-right
    ''' restrictions. Each background file is scaled with nearest-neighbour sampling into a 510×300
    ''' premultiplied-ARGB bitmap. The System and Settings panels share one bitmap instance.
    ''' </summary>
    Private Sub InitForm()
        Try
            'Grafik für Hintergrund erzeugen
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                Dim bBild As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim bGraphics = Graphics.FromImage(bBild)
                bGraphics.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                ' Disposing the loaded image releases its lock on the file. The copy drawn into
                ' the bitmap stays valid.
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1b0.bmp")
                    bGraphics.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                Me.pnlSystem.BackgroundImage = bBild
                Me.pnlSettings.BackgroundImage = bBild
                ' Only the Graphics object is disposed. The bitmap must stay alive because the
                ' panels keep referencing it.
                bGraphics.Dispose()

                Dim bBild2 As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim bGraphics2 = Graphics.FromImage(bBild2)
                bGraphics2.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
                    bGraphics2.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                Me.pnlProbe.BackgroundImage = bBild2
                bGraphics2.Dispose()

                Dim bBild3 As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim bGraphics3 = Graphics.FromImage(bBild3)
                bGraphics3.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1d0.bmp")
                    bGraphics3.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                Me.pnlDisplay.BackgroundImage = bBild3
                bGraphics3.Dispose()
            End If

            ' fülle die Einheits- ComboBox
            Dim listUnits As List(Of Unit)
            listUnits = New List(Of Unit)()
            listUnits.Add(New Unit("°C", IxlaVia.HygroClip.DeviceProperties.eTempUnit.Celsius))
            listUnits.Add(New Unit("°F", IxlaVia.HygroClip.DeviceProperties.eTempUnit.Farenheit))
            ' Each combo box follows the same pattern. Its item objects expose Name for display
            ' and Value for the enum, and SelectedValue is bound to the named property of
            ' PropertiesBinding. OnPropertyChanged writes a new selection to the device properties
            ' immediately, not on validation.
            Me.cmbUnitTemperature.ValueMember = "Value"
            Me.cmbUnitTemperature.DisplayMember = "Name"
            Me.cmbUnitTemperature.DataSource = listUnits
            Me.cmbUnitTemperature.DataBindings.Add("SelectedValue", Me.PropertiesBinding, "UnitTemp", False, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)

            ' fülle die Calculation- ComboBox
            Dim listCalcs As List(Of Calc)
            listCalcs = New List(Of Calc)
            ' Item texts come from LNG, so they follow the current language file, with the
            ' embedded German text as fallback.
            listCalcs.Add(New Calc(LNG("$110Keine"), IxlaVia.HygroClip.DeviceProperties.eCalculation.CALC_NONE))
            listCalcs.Add(New Calc(LNG("$111Taupunkt (Dp)"), IxlaVia.HygroClip.DeviceProperties.eCalculation.CALC_DEWPOINT_DP))
            listCalcs.Add(New Calc(LNG("$112Frostpunkt (Fp)"), IxlaVia.HygroClip.DeviceProperties.eCalculation.CALC_FROSTPOINT_FP))
            Me.cbCalc.ValueMember = "Value"
            Me.cbCalc.DisplayMember = "Name"
            Me.cbCalc.DataSource = listCalcs
            Me.cbCalc.DataBindings.Add("SelectedValue", Me.PropertiesBinding, "Calculation", False, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)

            ' fülle die Backlight- ComboBox
            Dim listModes As List(Of BackLightMode)
            listModes = New List(Of BackLightMode)
            listModes.Add(New BackLightMode(LNG("$121Immer aus"), IxlaVia.HygroClip.DeviceProperties.eBacklight.AllwaysOff))
            listModes.Add(New BackLightMode(LNG("$123bei Tastendruck"), IxlaVia.HygroClip.DeviceProperties.eBacklight.OnAfterKeyPress))
            Me.cbBacklight.ValueMember = "Value"
            Me.cbBacklight.DisplayMember = "Name"
            Me.cbBacklight.DataSource = listModes
            Me.cbBacklight.DataBindings.Add("SelectedValue", Me.PropertiesBinding, "BacklightMode", False, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)


            ' fülle die dipslay mode combo box
            Dim listDispModeHl20 As List(Of DisplayMode)
            listDispModeHl20 = New List(Of DisplayMode)
            listDispModeHl20.Add(New DisplayMode(LNG("$124HumiTemp"), IxlaVia.HygroClip.DeviceProperties.eDisplayMode.HumiTemp))
            listDispModeHl20.Add(New DisplayMode(LNG("$125HumiCalc"), IxlaVia.HygroClip.DeviceProperties.eDisplayMode.HumiCalc))
            Me.cbDisplay.ValueMember = "Value"
            Me.cbDisplay.DisplayMember = "Name"
            Me.cbDisplay.DataSource = listDispModeHl20
            Me.cbDisplay.DataBindings.Add("SelectedValue", Me.PropertiesBinding, "DisplayMode", False, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)

            ' fülle die displayTimeout
            Dim listDispTimeout As List(Of LCDTimeout)
            listDispTimeout = New List(Of LCDTimeout)
            ' The timeout values use the HL20-specific property enum, while the other combo boxes
            ' use the shared device property enums.
            listDispTimeout.Add(New LCDTimeout(LNG("$161Nie"), IxlaVia.HL20.HL20Properties.eDisplayTimeout.TimeoutOff))
            listDispTimeout.Add(New LCDTimeout(LNG("$162_1min"), IxlaVia.HL20.HL20Properties.eDisplayTimeout.Timeout1Min))
            listDispTimeout.Add(New LCDTimeout(LNG("$163_5min"), IxlaVia.HL20.HL20Properties.eDisplayTimeout.Timeout5min))
            listDispTimeout.Add(New LCDTimeout(LNG("$164_10min"), IxlaVia.HL20.HL20Properties.eDisplayTimeout.Timeout10Min))
            listDispTimeout.Add(New LCDTimeout(LNG("$165_20min"), IxlaVia.HL20.HL20Properties.eDisplayTimeout.Timeout20min))
            Me.cbLCDTimeout.ValueMember = "Value"
            Me.cbLCDTimeout.DisplayMember = "Name"
            Me.cbLCDTimeout.DataSource = listDispTimeout
            Me.cbLCDTimeout.DataBindings.Add("SelectedValue", Me.PropertiesBinding, "DisplayTimeout", False, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)

            'Prüfen, ob Serienummer geändert werden kann
            If (IniFile.StrLiscense.ByLiscenseID = 99) Or (IniFile.StrLiscense.ByLiscenseID = 98) Or (IniFile.StrLiscense.ByLiscenseID = 1) Then
                ' Only licence IDs 99, 98 and 1 make the serial-number menu visible. For other
                ' licences it keeps its designer visibility.
                Me.SerienummerÄndernToolStripMenuItem.Visible = True
            End If

            'Rechte prüfen
            If Not meRight(eUserRights.WriteToDevice) Then
                'Administrator darf Daten übertragen
                Me.btnOK.Enabled = False ' Button disablen, wenn kein Admin
                ' Without the write right, every path that sends data to the device is blocked or
                ' hidden, including the contrast command link.
                Me.tsmUpdate.Enabled = False ' Button disablen, wenn kein Admin
                Me.SerienummerÄndernToolStripMenuItem.Enabled = False ' Button disablen, wenn kein Admin
                Me.llChangeProtection.Visible = False ' Button disablen, wenn kein Admin
                Me.llContrast.Visible = False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The tree node's Name must match the Name of a panel in Panel2. The matching panel is brought
    ''' to the front, which is how the page is switched. Every child of Panel2 is enumerated as a
    ''' Panel.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try

            'Parent aller Controls und finde,mit dem angeklickten Namen übereinstimmen
            For Each cx As Panel In Me.SplitContainer1.Panel2.Controls
                Select Case cx.Name = e.Node.Name
                    Case True
                        cx.BringToFront()
                End Select
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing with Cancel returns control to the caller without any write from this handler.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Setze alle Werte in die erlaubte Wertkette
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckLimits()
        ' Clamps values into the device's allowed ranges. Fixed values go to -999.99…9999.99;
        ' output limits and simulation values go to -999…9999. For example, a FixValue1 of 12000
        ' becomes 9999.99. Low and high limits are clamped independently, so Low may still exceed
        ' Hi.
        Try
            'DeviceProperties
            With CType(Device.Properties, IxlaVia.HygroClip.DeviceProperties)
                If .FixValue1 < -999.99 Then .FixValue1 = -999.99
                If .FixValue2 < -999.99 Then .FixValue2 = -999.99
                If .FixValue1 > 9999.99 Then .FixValue1 = 9999.99
                If .FixValue2 > 9999.99 Then .FixValue2 = 9999.99

                If .Out1Low < -999 Then .Out1Low = -999
                If .Out1Low > 9999 Then .Out1Low = 9999

                If .Out2Low < -999 Then .Out2Low = -999
                If .Out2Low > 9999 Then .Out2Low = 9999

                If .Out1Hi < -999 Then .Out1Hi = -999
                If .Out1Hi > 9999 Then .Out1Hi = 9999

                If .Out2Hi < -999 Then .Out2Hi = -999
                If .Out2Hi > 9999 Then .Out2Hi = 9999
            End With

            With Device.SensorQuality
                If .HumiSimulation < -999 Then .HumiSimulation = -999
                If .HumiSimulation > 9999 Then .HumiSimulation = 9999
                If .TempSimulation < -999 Then .TempSimulation = -999
                If .TempSimulation > 9999 Then .TempSimulation = 9999
            End With
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Daten welche nicht an Textbox gebunden sind, Global speichern
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetUnboundData()
        ' Clamping runs first, so values bound from text boxes are in range before the accuracy
        ' flag is stored. The checkbox maps unchecked to 1 and checked to 2, the reverse of the
        ' read path.
        Try

            ' setze Limits
            CheckLimits()


            ' Checkbox Display-Accuracy
            If ckbAccuracy.Checked = False Then
                CType(Device.Properties, IxlaVia.HygroClip.DeviceProperties).DisplayAccuracy = 1
            End If
            If ckbAccuracy.Checked = True Then
                CType(Device.Properties, IxlaVia.HygroClip.DeviceProperties).DisplayAccuracy = 2
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' OK and Adopt share one write routine and differ only in the Boolean flag passed.
        Me.WriteDeviceData(True)
    End Sub

    Private Sub btAdopt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAdopt.Click
        Me.WriteDeviceData(False)
    End Sub
    ''' <summary>Progress write bar</summary>
    ''' <param name="WriteIndex">Progress velue</param>
    ''' <param name="MaxIndex">Progress maximal value</param>
    Private Sub WriteDataProgress(ByVal WriteIndex As Integer, ByVal MaxIndex As Integer) Handles Device.WriteDataProgress
        ' Handles progress events raised by Device. MaxIndex 0 is ignored, which also avoids
        ' dividing by zero. Index 0 resets and shows the bar. An index up to the maximum shows a
        ' rounded percentage, for example 1 of 3 shows "33%". An index above the maximum hides the
        ' bar.
        Try
            If MaxIndex = 0 Then Exit Sub
            If WriteIndex = 0 Then
                pbProgress.Value = 0
                pbProgress.Maximum = MaxIndex
                pbProgress.Visible = True
                lblStatus.Text = LNG("$050Writing")
            ElseIf WriteIndex <= MaxIndex Then
                lblStatus.Text = LNG("$050Writing") & " " & Format(WriteIndex / MaxIndex * 100, "0") & "%"
                pbProgress.Value = WriteIndex
            Else
                pbProgress.Visible = False
            End If
            ' The refresh and DoEvents repaint the status strip while the write continues in the
            ' same call chain.
            Me.StatusStrip1.Refresh()
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the contrast slider value to the device as test command 7, with the value as a string
    ''' parameter, after the write-protection check passes. The change counts as modified data.
    ''' Adopt becomes enabled only for users with the write right.
    ''' </summary>
    Private Sub llContrast_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llContrast.LinkClicked
        Try
            'Hier wird geprüft ob das Gerät schreibgeschuetzt ist
            If Not Me.CheckWriteProtection() Then
                Return
            End If

            CType(Device.Test, IxlaVia.HygroClip.DeviceTest).TestNumber = 7
            CType(Device.Test, IxlaVia.HygroClip.DeviceTest).Parameter = CStr(tbContrast.Value)
            Device.TestCommand(Device.Test, 0)

            Me.DataIsChanged = True
            btAdopt.Enabled = meRight(eUserRights.WriteToDevice)

            Exit Sub
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region
#End Region

End Class

' Fills a device settings dialog once a background read of the device finishes, and translates the
' dialog's texts. After a successful read, the completion handler binds three data sources to the
' device's objects. It then uses the device's manufacturing flags, device ID and firmware version
' to hide, disable or preset controls and to drop pages from TreeView1. InitLanguage, InitTreeNode
' and InitMenu walk controls, tree nodes and menu items recursively and replace any text whose Tag
' is a number with the matching entry from the form's language section; LNG does the same for text
' constants. The Load handler pumps messages until the worker is no longer busy, and only then
' hooks up the controls.
Imports System.ComponentModel

Imports IxlaVia

Partial Public Class frmRoPcb
    Inherits MyBaseForm


#Region "Thread Worker"
    ''' <summary>
    ''' Runs when ThreadWorker finishes reading the device. Every label, visibility and tree page
    ''' decision below depends on the device data that read produced.
    ''' </summary>
    Private Sub backgroundWorker1_completed(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles ThreadWorker.RunWorkerCompleted
        Try
            ' Any result other than ACK counts as a read failure and leaves the bindings unset. If
            ' the worker threw, reading e.Result itself throws, and the Catch logs it and marks the read as failed.
            If e.Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then

                ' Status and bindings are set before any option logic, so the controls already
                ' show device values when the flags below adjust them.
                Me.CommunicationStatus = eStatus.Success
                Me.lblStatus.Text = Me.LNG("$002OK")

                Me.PropertiesBinding.DataSource = Me.Device.Properties
                Me.StatusInfoBinding.DataSource = Me.Device.StatusInfo
                Me.SensorQualityBinding.DataSource = Me.Device.SensorQuality

                ' Called only after all three bindings have their data sources.
                Me.InitTextBoxValidation(Me)

                ' Prüfen welche Optionen ausgeschaltet werden müssen (mit TreeNode aus TreeView1 arbeiten)
                Dim NeedRemove As New List(Of TreeNode)

                ' Wenn Device simulator ist, dann Sensor Quality unterdrücken
                If Device.MFG.Simulator Or Device.MFG.SensorQualityDisable Then
                    ' Quellstufen Tab unterdrücken
                    NeedRemove.Add(Me.TreeView1.Nodes(6))

                    ' Advanced Menu unterdrücken
                    Me.tsmAdvancedSettings.Visible = False
                End If

                ' A simulator forces both fixed-value checkboxes on and locks them. The
                ' FixedValues and HumiMeasure blocks below may still hide or disable them, because
                ' later blocks override these settings.
                If Device.MFG.Simulator Then
                    Me.CheckBox1.Enabled = False
                    Me.CheckBox1.Checked = True
                    Me.CheckBox2.Enabled = False
                    Me.CheckBox2.Checked = True
                End If

                If Not (Device.MFG.FixedValues) Then
                    Me.CheckBox1.Visible = False
                    Me.CheckBox2.Visible = False
                    Me.txtFix1.Visible = False
                    Me.txtFix2.Visible = False
                End If

                If Not (Device.MFG.HumiMeasure) Then
                    Me.CheckBox1.Enabled = False
                    Me.txtFix1.Enabled = False
                End If

                ' The relay page is dropped only when both relays are absent. If either relay
                ' exists, the page stays and only the parts for a missing analog reference value
                ' are swapped out.
                If Not (Device.MFG.Relais1) And Not (Device.MFG.Relais2) Then
                    ' Relais Tab unterdrücken
                    NeedRemove.Add(Me.TreeView1.Nodes(5))
                Else

                    ' Hides the link and its labels, then brings Label39 and TextBox16 to the
                    ' front, so a plain text box shows in the same place.
                    If Not (Device.MFG.AnalogRefValue1) Then
                        Me.Label8.Visible = False
                        Me.Label10.Visible = False
                        Me.LinkLabel1.Visible = False

                        Me.Label39.BringToFront()
                        Me.TextBox16.Visible = True
                        Me.TextBox16.BringToFront()
                    End If

                    If Not (Device.MFG.AnalogRefValue2) Then
                        Me.Label13.Visible = False
                        Me.Label14.Visible = False
                        Me.LinkLabel2.Visible = False

                        Me.Label9.BringToFront()
                        Me.TextBox2.Visible = True
                        Me.TextBox2.BringToFront()
                    End If

                End If

                If Not (Device.MFG.LCD) Then
                    ' Display Tab unterdrücken
                    NeedRemove.Add(Me.TreeView1.Nodes(4))
                Else
                    ' The "not connected" suffix is appended to the label's existing text rather
                    ' than replacing it.
                    If Not Device.StatusInfo.Display Then
                        lblDisplay.Text += "  (" + Me.LNG("$064Nicht angeschlossen") + ")"
                    End If
                End If

                If Not (Device.MFG.Backlight) Then
                    ' Display Backlight deaktivieren
                    Me.cbBacklight.Enabled = False
                End If

                ' Only the value 2 checks the box; any other value leaves ckbAccuracy as it was.
                If Device.Properties.DisplayAccuracy = 2 Then
                    Me.ckbAccuracy.Checked = True
                End If

                If Device.MFG.IgnoreLanguage Then
                    Me.lbl1klanquage.Visible = False
                    Me.lblSelectedLanguage.Visible = False
                    Me.LLbl1kLanguage.Visible = False
                End If

                If Not (Device.MFG.AnalogOut1) And Not (Device.MFG.AnalogOut2) Then
                    ' Ausgang Tab unterdrücken
                    NeedRemove.Add(Me.TreeView1.Nodes(3))
                End If

                If Not (Device.MFG.AnalogOut1) Then
                    Me.cbOut1.Enabled = False
                    Me.txtHigh1.Enabled = False
                    Me.txtLow1.Enabled = False
                End If

                If Not (Device.MFG.AnalogOut2) Then
                    Me.cbOut2.Enabled = False
                    Me.txtHigh2.Enabled = False
                    Me.txtLow2.Enabled = False
                End If

                ' Quartz2MHz takes precedence over HighVoltageVCC. cbEndstufe is hidden in the
                ' first two cases; in the third only the range label is hidden, and cbEndstufe
                ' keeps its current visibility.
                If Device.MFG.Quartz2MHz Then
                    Me.lblEndstufeBereich.Visible = True
                    Me.lblEndstufeBereich.Text = "4..20mA"
                    Me.cbEndstufe.Visible = False
                ElseIf Not (Device.MFG.HighVoltageVCC) Then
                    Me.lblEndstufeBereich.Visible = True
                    Me.lblEndstufeBereich.Text = "0..1V"
                    Me.cbEndstufe.Visible = False
                Else
                    Me.lblEndstufeBereich.Visible = False
                End If

                ' Device ID 14 removes tree node 6 and keeps node 7; every other ID removes node
                ' 7. Node 6 can therefore be queued several times, through the simulator flag,
                ' this ID or ID 20.
                If Device.MFG.DeviceID = 14 Then
                    Me.ckbEnableKomp.Enabled = False
                    Me.TextBox3.Enabled = False
                    Me.lblSQualityPercentError.Enabled = False
                    ' Quellstufen Tab unterdrücken
                    NeedRemove.Add(Me.TreeView1.Nodes(6))
                    Me.CheckBox8.Visible = False
                    Me.Label65.Visible = False
                    Me.Label70.Visible = False
                    Me.lblPlausibility.Visible = False
                    Me.TextBox29.Visible = False
                    Me.Label67.Visible = False
                    Me.llPlausibility.Visible = False
                Else
                    ' Messung Tab unterdrücken
                    NeedRemove.Add(Me.TreeView1.Nodes(7))
                End If

                ' Queues node 6 again; the removal loop below skips a node that is already gone.
                If Device.MFG.DeviceID = 20 Then
                    NeedRemove.Add(Me.TreeView1.Nodes(6))
                    Me.cbHumiLimit.Visible = False
                End If

                ' Device ID 6 hides the compensation, quality, address and protection-settings
                ' controls; tsmProtSettings can also be hidden later by the version check.
                If Device.MFG.DeviceID = 6 Then
                    Me.ckbEnableKomp.Visible = False
                    Me.CheckBox4.Visible = False
                    Me.TextBox3.Visible = False
                    Me.lblSQualityPercentError.Visible = False
                    Me.Label23.Visible = False
                    Me.TextBox8.Visible = False
                    Me.lblSQualityPercentError2.Visible = False
                    Me.TextBox4.Visible = False
                    Me.TextBox7.Visible = False
                    Me.TextBox12.Visible = False
                    Me.lblSQualityPercent2.Visible = False
                    Me.Label32.Visible = False
                    Me.Label34.Visible = False
                    Me.tsmProtSettings.Visible = False
                    Me.lblAddress.Visible = False
                    Me.lblAddressData.Visible = False
                    Me.llChangeAddress.Visible = False

                End If

                ' cbAwMode is shown only when the ID is 6 or 110 and the ID character is 'F'; in
                ' every other case it is hidden explicitly.
                If (Device.MFG.DeviceID = 6 Or Device.MFG.DeviceID = 110) And Device.MFG.IDChar = "F"c Then
                    Me.cbAwMode.Visible = True
                Else
                    Me.cbAwMode.Visible = False
                End If

                Me.ApplyHumiValues()

                If (Me.Device.Properties.Protection) Then
                    Me.lblProtectionData.Text = Me.LNG("$005Ein")
                Else
                    Me.lblProtectionData.Text = Me.LNG("$004Aus")
                End If

                ' A property date equal to the fixed sentinel date counts as "no entry": it shows
                ' "--" and an empty ID. Otherwise the ID is padded to eight digits, e.g. 123 shows
                ' as "00000123".
                If (Me.Device.FDAInfo.PropertyDate = #1/1/2000#) Then
                    Me.lblFdaDate.Text = "--"
                    Me.lblFdaId.Text = ""
                Else
                    Me.lblFdaDate.Text = Me.Device.FDAInfo.PropertyDate.ToShortDateString & " " & Me.Device.FDAInfo.PropertyDate.ToShortTimeString()
                    Me.lblFdaId.Text = Format(Me.Device.FDAInfo.PropertyID, "00000000")
                End If

                ' Uses the same sentinel rule for the firmware update date and ID.
                If (Me.Device.FDAInfo.UpdateDate = #1/1/2000#) Then
                    Me.lblFWUpdDate.Text = "--"
                    Me.lblFWUpdID.Text = ""
                Else
                    Me.lblFWUpdDate.Text = Me.Device.FDAInfo.UpdateDate.ToShortDateString & " " & Me.Device.FDAInfo.UpdateDate.ToShortTimeString()
                    Me.lblFWUpdID.Text = Format(Me.Device.FDAInfo.UpdateID, "00000000")
                End If

                Me.lblAddressData.Text = Format(Me.Device.ReceiveAddress, "0")
                Me.lblDeviceNameData.Text = Me.Device.MFG.DeviceName
                Me.lblDeviceVersionData.Text = Me.Device.Measure.Version
                Me.lblHWVersionData.Text = Format(Me.Device.MFG.HWVersion, "0")
                Me.lblDeviceSerialData.Text = Me.Device.Measure.Serialnumber
                ' The device ID text is the production ID, a hyphen, and the whole seconds from a
                ' fixed reference date to ProdDate. E.g. ProdID 5 produced one day after that date
                ' shows as "5-86400".
                Me.lblDeviceID.Text = Format(Me.Device.MFG.ProdID, "0") + "-" + _
                                              Format(DateDiff(DateInterval.Second, #1/1/2007#, Me.Device.MFG.ProdDate), "0")

                ' Both results come from the same Quality value; only the quality label
                ' distinguishes a middle level.
                Me.ShowQualityResult(Me.Device.StatusInfo.Quality)
                Me.ShowPlausibilityResult(Me.Device.StatusInfo.Quality)

                ' Compares characters two to four of the version as a string. E.g. "1.4" < "1.5"
                ' is true, so for these versions compensation is enabled exactly when any of the
                ' three coefficients is non-zero. A version shorter than four characters throws,
                ' and the outer Catch reports a read failure.
                If (Me.Device.Measure.Version.Substring(1, 3) < "1.5") Then
                    If Me.Device.SensorQuality.CoefficientA = 0.0 And _
                       Me.Device.SensorQuality.CoefficientB = 0.0 And _
                       Me.Device.SensorQuality.CoefficientC = 0.0 Then
                        Me.Device.SensorQuality.EnableCompensation = False
                    Else
                        Me.Device.SensorQuality.EnableCompensation = True
                    End If
                End If

                ' Start character and separator are stored as character codes and shown as the
                ' characters themselves.
                Me.TextBox21.Text = Chr(Me.Device.Properties.StartChar)
                Me.TextBox24.Text = Chr(Me.Device.Properties.UserDataSeparator)

                Me.ShowStopChar()

                ' Bis V1.2 war kein Protection vorhanden
                If Me.Device.Measure.Version.Substring(1, 3) < "1.3" And _
                   Not (Me.Device.MFG.DeviceID = 14 Or _
                   Me.Device.MFG.DeviceID = 20) Then

                    ' Reached when the version string is below "1.3" and the device ID is neither
                    ' 14 nor 20.
                    Me.tsmProtSettings.Visible = False
                End If

                ' Nodes are queued during the checks and removed only here, because removing by
                ' index earlier would shift later indexes; e.g. removing node 3 first would make
                ' Nodes(6) point to the old node 7. The Contains check skips nodes that were
                ' queued twice.
                For Each node As TreeNode In NeedRemove
                    If Me.TreeView1.Nodes.Contains(node) Then
                        Me.TreeView1.Nodes.Remove(node)
                    End If
                Next
                ' The handler is attached only after the form has been populated, so Checked
                ' changes made above do not run cbAwMode_CheckedChanged.
                AddHandler cbAwMode.CheckedChanged, AddressOf cbAwMode_CheckedChanged
            Else
                Me.CommunicationStatus = eStatus.Failed
                Me.lblStatus.Text = Me.LNG("$007Lesefehler")
            End If
        Catch ex As Exception
            ' Any exception in the population logic is logged, and the read is reported as failed,
            ' even if the bindings were already set.
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Me.CommunicationStatus = eStatus.Failed
            Me.lblStatus.Text = Me.LNG("$007Lesefehler")
        End Try
    End Sub
#End Region

#Region "Anzeige der drei Messwerte"
    ''' <summary>
    ''' Quality is in tenths of the limits' unit; 255 means not measured. E.g. 35 becomes 3.5: with
    ''' AlarmLimit 5 and KompensationLimit 3 it shows "Mittel", and with KompensationLimit 4 it
    ''' shows "Gut".
    ''' </summary>
    Private Sub ShowQualityResult(ByVal Quality As Integer)
        Try
            If Quality = 255 Then
                Me.lblQuality.Text = Me.LNG("$220Nicht gemessen")
            ElseIf (Quality / 10.0) >= Me.Device.SensorQuality.AlarmLimit Then
                Me.lblQuality.Text = Me.LNG("$219Schlecht")
            ElseIf (Quality / 10.0) >= Me.Device.SensorQuality.KompensationLimit Then
                Me.lblQuality.Text = Me.LNG("$218Mittel")
            Else
                Me.lblQuality.Text = Me.LNG("$217Gut")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same scaling and the 255 rule as ShowQualityResult, but with only two levels: at or
    ''' above AlarmLimit is "Schlecht", everything else is "Gut".
    ''' </summary>
    Private Sub ShowPlausibilityResult(ByVal Quality As Integer)
        Try
            If Quality = 255 Then
                Me.lblPlausibility.Text = Me.LNG("$220Nicht gemessen")
            ElseIf (Quality / 10.0) >= Me.Device.SensorQuality.AlarmLimit Then
                Me.lblPlausibility.Text = Me.LNG("$219Schlecht")
            Else
                Me.lblPlausibility.Text = Me.LNG("$217Gut")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Sprachinitialisierung"
    ''' <summary>
    ''' A Tag that Val reads as a positive number becomes a six-digit key, e.g. Tag "42" looks up
    ''' "000042". A lookup that comes back empty leaves the designer text unchanged.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            If Val(Contr.Tag) > 0 Then
                Dim TextString As String = HW4.Var.INI.ReadLanguageFile("[form.RoPcb]", Format(Val(Contr.Tag), "000000"))
                If TextString > "" Then Contr.Text = TextString
            End If
            ' Recurses through child controls before handling menus and tree views, so every
            ' nested control is translated once.
            If Contr.Controls.Count > 0 Then
                For Each Item As Control In Contr.Controls
                    InitLanguage(Item)
                Next
            End If

            ' Uses an exact type match, so a class derived from MenuStrip is not handled here.
            ' Each item is cast to ToolStripMenuItem.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim Menu As MenuStrip = CType(Contr, MenuStrip)
                For Each Item As ToolStripMenuItem In Menu.Items
                    InitMenu(Item)
                Next
            End If


            If Contr.GetType Is GetType(ContextMenuStrip) Then
                Dim Menu As ContextMenuStrip = CType(Contr, ContextMenuStrip)
                For Each Item As ToolStripMenuItem In Menu.Items
                    InitMenu(Item)
                Next
            End If

            ' Tree nodes are not controls, so they need their own walk through InitTreeNode.
            If Contr.GetType Is GetType(TreeView) Then
                Dim Tree As TreeView = CType(Contr, TreeView)
                For Each Node As TreeNode In Tree.Nodes
                    InitTreeNode(Node)
                Next
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the numeric-Tag lookup to a node and then, recursively, to all of its child nodes.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            If Val(Node.Tag) > 0 Then
                Dim TextString As String = HW4.Var.INI.ReadLanguageFile("[form.RoPcb]", Format(Val(Node.Tag), "000000"))
                If TextString > "" Then Node.Text = TextString
            End If
            For Each child As TreeNode In Node.Nodes
                InitTreeNode(child)
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Translates a menu item and recurses only into drop-down children whose exact type is
    ''' ToolStripMenuItem; other item kinds are skipped.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            If Val(Menu.Tag) > 0 Then
                Dim TextString As String = HW4.Var.INI.ReadLanguageFile("[form.RoPcb]", Format(Val(Menu.Tag), "000000"))
                If TextString > "" Then Menu.Text = TextString
            End If
            For Each Childs As ToolStripItem In Menu.DropDownItems
                If Childs.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(CType(Childs, ToolStripMenuItem))
                End If
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Expects a constant made of a marker, three digits and a fallback text. E.g. "$219Schlecht"
    ''' looks up key "000219". An index of 0 skips the lookup and leaves TextString as Nothing,
    ''' which VB treats as equal to "", so the fallback is used. A constant too short to parse
    ''' returns "???".
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Try
            Dim Index As Integer = Val(TextConst.Substring(1, 3))
            Dim TextString As String
            If Index > 0 Then
                TextString = Var.INI.ReadLanguageFile("[form.RoPcb]", Format(Index, "000000"))
            End If
            ' Without a translation, the constant is returned without its marker and three digits.
            If TextString = "" Then TextString = TextConst.Remove(0, 4)
            Return TextString
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function
#End Region

    ''' <summary>
    ''' DoEvents keeps processing messages while the worker is busy, so the completion handler can
    ''' run before the controls get their handlers.
    ''' </summary>
    Private Sub frmHF53_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            While Me.ThreadWorker.IsBusy
                Application.DoEvents()
            End While

            Me.AddHandlerToControls(Me)
            ' btAdopt starts disabled whenever the form loads.
            Me.btAdopt.Enabled = False
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class

' Adjustment form logic for a low dew point device, covering the humidity (dew point) curve, the
' PT1000 temperature coefficients, the list of acquired points, turning the current adjustment
' into the factory adjustment, and saving and loading sensor data as .ADJ files. It shares state
' with the rest of the form: the Device connection with its Measure, Adjust and FDA records, and
' the local copies DeviceSensorData, DeviceAquiredData, DeviceInternalSensorData and
' DevicePT1000Data. Most device writes follow the same order: check write protection, ask the user
' where needed, do a measurement read first when the link runs over HCC or HygroLog, write, and
' change the local copy and the display only after a SUCCESS code. Progress for long writes and
' reads reaches the progress bar through Device_WriteDataProgress and ReadTimerTick. Exceptions in
' the handlers are passed to Var.Event_Logg rather than shown to the user.
Imports C = IxlaVia.LowDp
Partial Public Class frmAdjustLowDp
    Inherits HW4.MyBaseForm


#Region "Humi"

    ''' <summary>
    ''' Resets the humidity curve in two device writes. The first sends an Adjust action for Humi
    ''' with probe 0 and reference value 0. Only if that write returns SUCCESS are the FDA adjust
    ''' count zeroed and written and a ClearAquired action for Humi sent. A failed first write
    ''' leaves the FDA record, the acquired points and the display as they were.
    ''' </summary>
    Private Sub tsmResetHumi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmResetHumi.Click
        Try
            If Not CheckWriteProtection() Then Exit Sub
            If MsgBox(LNG("$308Soll die Taupunktkennlinie auf die Werkseinstellung zurückgesetzt werden?"), MsgBoxStyle.YesNo, LNG("$309Taupunktkennlinie zurücksetzen")) = MsgBoxResult.Yes Then
                INI.WriteUserEvt(Now, 350, StrUnit(INI_Index).UnitTypeName + " " + Device.Measure.Serialnumber)
                ' Over HCC or HygroLog a measurement read goes before the write. If the read
                ' fails, the code waits 2 s and then goes on to the write anyway.
                If Device.CommViaHCC Or Device.CommViaHygroLog Then
                    If Device.Read(Device.Measure) <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                        System.Threading.Thread.Sleep(2000)
                    End If
                End If
                Device.Adjust.Action = IxlaVia.DeviceBase.DeviceAdjust.eAdjAction.Adjust
                Device.Adjust.Parameter = IxlaVia.DeviceBase.DeviceAdjust.eAdjParameter.Humi
                Device.Adjust.ProbeNumber = 0
                Device.Adjust.RefValue = 0
                If Device.Write(Device.Adjust) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    Device.FDA.HumiAdjustCount = 0
                    Device.Write(Device.FDA)
                    ShowFDAInfo()

                    Device.Adjust.Action = IxlaVia.DeviceBase.DeviceAdjust.eAdjAction.ClearAquired
                    Device.Adjust.Parameter = IxlaVia.DeviceBase.DeviceAdjust.eAdjParameter.Humi
                    Device.Adjust.ProbeNumber = 0
                    Device.Adjust.RefValue = 0
                    Device.Write(Device.Adjust)

                    ' The local acquired count is set to zero before ShowHumiPoints is called, so
                    ' the point list is redrawn with no points.
                    DeviceInternalSensorData.AcquiredCount = 0
                    ShowHumiPoints()
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub tsmDeleteHumi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDeleteHumi.Click
        Try
            If Not CheckWriteProtection() Then Exit Sub
            If MsgBox(LNG("$166Sollen die erfassten Messwerte wirklich gelöscht werden?"), MsgBoxStyle.YesNo, LNG("$167Erfasste Messwerte löschen")) = MsgBoxResult.Yes Then
                ' Refresh repaints the status strip at once, so the status text is visible while
                ' the blocking DeleteHumiAquired call runs on the UI thread.
                lblStatus.Text = LNG("$167Messwerte löschen")
                StatusStrip1.Refresh()
                ' DeleteHumiAquired returns False on a failed exchange, and the status then shows
                ' the communication error text.
                If DeleteHumiAquired() Then
                    lblStatus.Text = LNG("$168Messwerte gelöscht")
                Else
                    lblStatus.Text = LNG("$006Kommunikationsfehler")
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "TEMPERATURE"

    ''' <summary>
    ''' Writes the factory default PT1000 coefficients from SetToDefault. A PTUpdate test command
    ''' follows after a 400 ms pause, and it is sent whether or not the coefficient write succeeded.
    ''' The text boxes, the user event and DevicePT1000Data are updated only on SUCCESS.
    ''' </summary>
    Protected Sub tsmResetTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmResetTemp.Click
        Dim TempKoeff As IxlaVia.LowDp.PT1000Quoeff
        Dim aCoeff(2) As Single
        Dim cmd As IxlaVia.LowDp.DeviceTest
        Try
            If Not CheckWriteProtection() Then Exit Sub
            lblStatus.Text = LNG("$169Temperaturkennlinie zurücksetzen")
            StatusStrip1.Refresh()
            TempKoeff = New IxlaVia.LowDp.PT1000Quoeff
            TempKoeff.SetToDefault()
            If Device.CommViaHCC Or Device.CommViaHygroLog Then
                If Device.Read(Device.Measure) <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    System.Threading.Thread.Sleep(2000)
                End If
            End If
            Dim werror As IxlaVia.AsciiProtocol.eCODE
            ' The write result is kept and checked only after the PTUpdate command, so that
            ' command goes out even when this write fails.
            werror = Device.Write(TempKoeff)
            System.Threading.Thread.Sleep(400)
            cmd = New IxlaVia.LowDp.DeviceTest
            cmd.Test = IxlaVia.LowDp.DeviceTest.eTest.PTUpdate
            Device.TestCommand(cmd)
            If werror = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                INI.WriteUserEvt(Now, 334, StrUnit(INI_Index).UnitTypeName + " " + Device.Measure.Serialnumber)
                ' The format "0.0000e-00" gives four decimals and a two-digit exponent. For
                ' example 0.00385 is shown as 3.8500e-03, and 1234.5 as 1.2345e03 because the sign
                ' appears only for negative exponents.
                txbKoeffizientA.Text = Format$(TempKoeff.A, "0.0000e-00")
                txbKoeffizientB.Text = Format$(TempKoeff.B, "0.0000e-00")
                txbKoeffizientC.Text = Format$(TempKoeff.C, "0.0000e-00")
                lblStatus.Text = LNG("$170Temperaturkennlinie zurückgesetzt")
                aCoeff(0) = TempKoeff.A
                aCoeff(1) = TempKoeff.B
                aCoeff(2) = TempKoeff.C
                DevicePT1000Data = TempKoeff
            Else
                lblStatus.Text = LNG("$006Kommunikationsfehler")
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Protected Sub llWriteTempCoeff_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llWriteTempCoeff.LinkClicked
        Dim TempKoeff As IxlaVia.LowDp.PT1000Quoeff
        Dim cmd As IxlaVia.LowDp.DeviceTest

        Try
            If Not CheckWriteProtection() Then Exit Sub
            ' Checks the fields in the order A, B, C. The tooltip is shown on the first invalid
            ' field and nothing is written, so a bad A hides any error in B or C until A is
            ' corrected.
            If Not CheckFloat2(Me.txbKoeffizientA.Text) Then
                ShowToolTip(LNG("$174Ungültige Eingabe"), Me.txbKoeffizientA)
            ElseIf Not CheckFloat2(Me.txbKoeffizientB.Text) Then
                ShowToolTip(LNG("$174Ungültige Eingabe"), Me.txbKoeffizientB)
            ElseIf Not CheckFloat2(Me.txbKoeffizientC.Text) Then
                ShowToolTip(LNG("$174Ungültige Eingabe"), Me.txbKoeffizientC)
            Else
                ' Unlike the reset path, the user event is written before the device write, so it
                ' is logged even when the write later fails.
                INI.WriteUserEvt(Now, 333, StrUnit(INI_Index).UnitTypeName + " " + Device.Measure.Serialnumber)
                lblStatus.Text = LNG("$172Temperaturkennlinie akualisieren")
                StatusStrip1.Refresh()
                TempKoeff = New IxlaVia.LowDp.PT1000Quoeff
                ' The coefficients are taken from the text boxes through RoVal and written as one
                ' PT1000Quoeff record.
                TempKoeff.A = RoVal(Me.txbKoeffizientA.Text)
                TempKoeff.B = RoVal(Me.txbKoeffizientB.Text)
                TempKoeff.C = RoVal(Me.txbKoeffizientC.Text)
                If Device.CommViaHCC Or Device.CommViaHygroLog Then
                    If Device.Read(Device.Measure) <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                        System.Threading.Thread.Sleep(2000)
                    End If
                End If
                Dim werror As IxlaVia.AsciiProtocol.eCODE
                werror = Device.Write(TempKoeff)
                System.Threading.Thread.Sleep(400)
                cmd = New IxlaVia.LowDp.DeviceTest
                cmd.Test = IxlaVia.LowDp.DeviceTest.eTest.PTUpdate
                Device.TestCommand(cmd)
                If werror = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    lblStatus.Text = LNG("$173Temperaturkennlinie aktualisiert")
                    ' The local copy is replaced only after a SUCCESS code, so after a failure it
                    ' still holds the last coefficients the device accepted.
                    DevicePT1000Data = TempKoeff
                Else
                    lblStatus.Text = LNG("$006Kommunikationsfehler")
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "ContextMenu"

    Protected Sub cmDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteItem.Click
        Try
            ' Acts only when the point list has focus and exactly one row is selected. Otherwise
            ' the click does nothing, even without a write protection check.
            If lwHumi.Focused And (lwHumi.SelectedItems.Count = 1) Then
                If Not CheckWriteProtection() Then Exit Sub
                lblStatus.Text = LNG("$167Messwerte löschen")
                StatusStrip1.Refresh()
                ' The row index is used as the point index, so the list rows must stay in the
                ' order of the acquired points. The tables are kept, so that a failed write gives
                ' the local copy its point back and the rows still match it.
                Dim Raw() As Int16 = DeviceAquiredData.RawValues, Nominal() As UInt16 = DeviceAquiredData.NominalValues, Temp() As Int16 = DeviceAquiredData.TemperatureValues
                ' The first selected index is the row clicked, and it is used as the point index
                ' in DeviceAquiredData.
                DeviceAquiredData.DeletePoint(lwHumi.SelectedIndices(0))
                If Device.Write(DeviceAquiredData) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    ' After a successful write the internal sensor data takes over the new
                    ' acquired count, so both local records agree before the list is redrawn.
                    DeviceInternalSensorData.AcquiredCount = DeviceAquiredData.AcquiredCount
                    lblStatus.Text = LNG("$168Messwerte gelöscht")
                    ShowHumiPoints()
                Else
                    ' The arrays saved before DeletePoint are put back, and one is added back to
                    ' AcquiredCount so the local copy again shows the deleted point.
                    DeviceAquiredData.RawValues = Raw : DeviceAquiredData.NominalValues = Nominal : DeviceAquiredData.TemperatureValues = Temp
                    DeviceAquiredData.AcquiredCount += 1
                    lblStatus.Text = LNG("$006Kommunikationsfehler")
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Try
            ' The menu is cancelled by default and opens only over the focused point list. Delete
            ' Item is enabled only with a selection, while Delete All stays as it is.
            e.Cancel = True
            If lwHumi.Focused Then
                e.Cancel = False
                If lwHumi.SelectedItems.Count = 0 Then
                    cmDeleteItem.Enabled = False
                Else
                    cmDeleteItem.Enabled = True
                End If
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Protected Sub cmDeleteAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteAllItems.Click
        Try
            If lwHumi.Focused Then
                ' Reuses the toolbar handler, so Delete All gets the same write protection check,
                ' confirmation dialog and status texts.
                tsmDeleteHumi_Click(sender, e)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region
    'Patch
    Private Sub tsmGenerateDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGenerateDefault.Click
        Dim i As Integer
        Dim AdjustOK As Boolean

        Try
            ' AdjustOK becomes True if any AdjustValues entry is nonzero. An all-zero or empty
            ' array leaves it False, and the user is told that no adjustment exists.
            For i = 0 To DeviceSensorData.AdjustValues.Length - 1
                If DeviceSensorData.AdjustValues(i) <> 0 Then
                    AdjustOK = True
                End If
            Next
            If AdjustOK Then
                If (MsgBox(LNG("$186Die Justierdaten werden in die Werkjustierung übernommen (Dieser Vorgang kann nicht rückgängig gemacht werden)"), vbYesNo, LNG("$187Werkjustierung erstellen")) = vbYes) Then
                    ' The adjustment is moved into the default data locally first. Refresh
                    ' repaints the form before the possibly long write starts.
                    DeviceSensorData.AdjustToDefault()
                    Refresh()
                    If Device.CommViaHCC Or Device.CommViaHygroLog Then
                        If Device.Read(Device.Measure) <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                            System.Threading.Thread.Sleep(2000)
                        End If
                    End If

                    ' The progress handler is attached only for this one write and removed right
                    ' after it, so other writes on Device do not drive this form's progress bar.
                    AddHandler Device.WriteDataProgress, AddressOf Device_WriteDataProgress
                    Dim WriteResult As IxlaVia.AsciiProtocol.eCODE = Device.Write(DeviceSensorData)
                    RemoveHandler Device.WriteDataProgress, AddressOf Device_WriteDataProgress
                    ' On failure the method ends here, and the FDA record keeps its current adjust
                    ' count and original fields.
                    If WriteResult <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                        lblStatus.Text = LNG("$006Kommunikationsfehler")
                        pbProgress.Visible = False
                        Exit Sub
                    End If

                    '<20070109>
                    Device.FDA.OriginalHumiID = StrLiscense.lLiscenseSNR
                    Device.FDA.OriginalHumiDate = Now
                    Device.FDA.OriginalHumiCount = Device.FDA.HumiAdjustCount
                    Device.FDA.OriginalHumiPoints = Device.FDA.HumiAdjustPoints
                    Device.FDA.HumiAdjustCount = 0
                    Device.Write(Device.FDA)
                    ShowFDAInfo()
                    '</20070109>
                    INI.WriteUserEvt(Now, 351, StrUnit(INI_Index).UnitTypeName + " " + Device.Measure.Serialnumber)
                    lblStatus.Text = LNG("$002OK")
                    pbProgress.Visible = False
                End If
            Else
                MsgBox(LNG("$196Keine Justierung vorhanden"), , LNG("$187Werkjustierung erstellen"))
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Called by Device during a write. Index 0 starts the bar with MaxIndex as its maximum,
    ''' indexes from 1 to MaxIndex update the percent text and the bar, and any higher index hides
    ''' the bar. For example, index 50 of 200 shows 25%.
    ''' </summary>
    Private Sub Device_WriteDataProgress(ByVal WriteIndex As Integer, ByVal MaxIndex As Integer)
        Try
            If WriteIndex = 0 Then
                pbProgress.Value = 0
                pbProgress.Maximum = MaxIndex
                pbProgress.Visible = True
            ElseIf WriteIndex <= MaxIndex Then
                lblStatus.Text = LNG("$099Writing") & " " & Format$(WriteIndex / MaxIndex * 100, "0") & "%"
                pbProgress.Value = WriteIndex
            Else
                pbProgress.Visible = False
            End If
            ' The status strip is repainted on each call, because the write runs inside a UI event
            ' handler and would otherwise not redraw until it ends.
            StatusStrip1.Refresh()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Protected Sub SetupReadProgress(ByRef ReadObject As IxlaVia.IReadProperty)
        Dim aCommand() As String
        Try
            ' ReadCommand is read late-bound through CObj and split at semicolons. A command with
            ' fewer than three fields raises an index error, which the catch block logs.
            aCommand = CStr(CObj(ReadObject).ReadCommand).Split(";")
            If aCommand(0).StartsWith("ERD") Then
                ' Only ERD commands whose third field is above 50 show a bar, with a maximum of
                ' that value times 4 plus 10. For example, 100 gives a maximum of 410. Val returns
                ' 0 for non-numeric text, so such a command shows no bar.
                If Val(aCommand(2)) > 50 Then
                    pbProgress.Value = 0
                    pbProgress.Maximum = Val(aCommand(2)) * 4 + 10
                    pbProgress.Visible = True
                End If
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Protected Sub ReadTimerTick(ByVal Count As Integer)
        Try
            ' Calls may come from a non-UI thread. In that case the call is sent again through
            ' Invoke with DelegatReadTimerTick, so the controls are changed only on the UI thread.
            If Me.InvokeRequired Then
                Me.Invoke(DelegatReadTimerTick, Count)
            Else
                ' Counts equal to or above the maximum are skipped, which keeps Value inside the
                ' range the ProgressBar accepts.
                If Count < pbProgress.Maximum Then
                    pbProgress.Value = Count
                End If
                StatusStrip1.Refresh()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region "Menu"

    Private Sub SpeichernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim sfd As New SaveFileDialog
        Try
            Dim Filter As String = LNG("$192Sensordaten") + " (*.ADJ)|*.ADJ|" + LNG("$193Alles") + " (*.*)|*.*"
            sfd.Title = LNG("$194Datei speichern")
            sfd.Filter = Filter
            ' An empty stored folder falls back to the default SYS file path. The same rule is
            ' used in the load dialog, which shares the stored folder.
            If StrHW4Set.DirectoryAdjust = "" Then
                sfd.InitialDirectory = StrHW4Set.sDefaultPathSYSFile
            Else
                sfd.InitialDirectory = StrHW4Set.DirectoryAdjust
            End If
            If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Stores the folder of the file for the next dialog.
                StrHW4Set.DirectoryAdjust = IO.Path.GetDirectoryName(sfd.FileName)
                ' Saves DeviceSensorData, which is the record that the load dialog replaces and
                ' that GenerateDefault writes to the device.
                IxlaVia.DeviceBase.SaveToXML(sfd.FileName, DeviceSensorData)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub LadenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LadenToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog
        Try
            ofd.Title = LNG("$195Datei öffnen")
            ofd.Filter = LNG("$192Sensordaten") + " (*.ADJ)|*.ADJ|" + LNG("$193Alles") + " (*.*)|*.*"
            If StrHW4Set.DirectoryAdjust = "" Then
                ofd.InitialDirectory = StrHW4Set.sDefaultPathSYSFile
            Else
                ofd.InitialDirectory = StrHW4Set.DirectoryAdjust
            End If
            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                StrHW4Set.DirectoryAdjust = IO.Path.GetDirectoryName(ofd.FileName)
                ' LoadFromXML receives the current data as an Object. Only when it returns True is
                ' the result cast back to HumiAdjustData and shown. A False result leaves
                ' DeviceSensorData as it was, and a result of another type makes DirectCast throw
                ' into the catch block.
                Dim Data As Object = DeviceSensorData
                If IxlaVia.DeviceBase.LoadFromXML(ofd.FileName, Data) Then
                    DeviceSensorData = DirectCast(Data, IxlaVia.LowDp.HumiAdjustData)
                    ShowHumiPoints()
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Protected Sub ShowHumiRef()
        Try
            ' Both branches take the temperature unit from probe 0, so IsFrostPoint changes only
            ' the prefix label.
            If Not IsFrostPoint Then
                Me.lblRefPrefix.Text = LNG("$190Dp")
                Me.lblRefUnit.Text = Device.Measure.Probe(0).TempUnit
            Else
                lblRefPrefix.Text = LNG("$191Fp")
                lblRefUnit.Text = Device.Measure.Probe(0).TempUnit
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Protected Sub lblOriginalHumiPoints_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOriginalHumiPoints.MouseEnter
        Try
            Dim Text As String

            ' Point 0 is always listed and the loop adds points 1 to OriginalHumiCount minus 1,
            ' each on its own line after Chr(13). A count of 3 lists three points, and a count of
            ' 0 or 1 lists only point 0.
            Text = Format$(Device.FDA.OriginalHumiPoints(0), "0.0") & "%"
            For i As Integer = 1 To Device.FDA.OriginalHumiCount - 1
                Text &= Chr(13) & Format$(Device.FDA.OriginalHumiPoints(i), "0.0") & "%"
            Next

            ' The tooltip appears at the label's right edge, level with its top, for up to 20
            ' seconds, or until MouseLeave hides it.
            Me.ToolTip2.Show(Text, lblOriginalHumiPoints, lblOriginalHumiPoints.Width, 0, 20000)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Protected Sub lblOriginalHumiPoints_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOriginalHumiPoints.MouseLeave
        Me.ToolTip2.Hide(lblOriginalHumiPoints)
    End Sub

    Protected Sub lblHumiAdjustPoints_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHumiAdjustPoints.MouseEnter
        Try
            Dim Text As String

            ' Lists the current adjustment points in the same way as the original points, limited
            ' by HumiAdjustCount instead of OriginalHumiCount.
            Text = Format$(Device.FDA.HumiAdjustPoints(0), "0.0") & "%"
            For i As Integer = 1 To Device.FDA.HumiAdjustCount - 1
                Text &= Chr(13) & Format$(Device.FDA.HumiAdjustPoints(i), "0.0") & "%"
            Next

            Me.ToolTip2.Show(Text, lblHumiAdjustPoints, lblHumiAdjustPoints.Width, 0, 20000)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Protected Sub lblHumiAdjustPoints_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHumiAdjustPoints.MouseLeave
        Me.ToolTip2.Hide(lblHumiAdjustPoints)
    End Sub

#End Region

#Region "Informations"

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Hw4Help.ShowDocument(Hw4Help.Category.AdjustLowDp)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim dlg As New frmabout
        ' The dialog is disposed right after it closes, because a form shown with ShowDialog is
        ' not disposed when it is closed.
        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

#End Region

#Region "Humi-Temp-Chart"
    Private Sub InitMeasurementChart()
        ' Sets up the chart as an XY plot. The X axis shows time over the last ten minutes, with
        ' bounds stored as OLE Automation dates. The Y axis is fixed at 0 to 100 with automatic
        ' scaling turned off.
        Dim Newser As C1.Win.C1Chart.ChartDataSeries

        Try
            ' Optionen: Headerzelle
            RoChart1.Header.Visible = False
            RoChart1.Footer.Visible = False
            RoChart1.Legend.Visible = False
            RoChart1.Legend.Compass = C1.Win.C1Chart.CompassEnum.North
            RoChart1.ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
            RoChart1.ChartGroups.Group0.Stacked = False
            ' Optionen: Diagrammfläche und X-Achse
            RoChart1.ChartArea.PlotArea.BackColor = Color.WhiteSmoke
            RoChart1.BackColor = Color.WhiteSmoke
            'Grid
            RoChart1.ChartArea.AxisX.GridMajor.Visible = True
            RoChart1.ChartArea.AxisX.GridMajor.Color = Color.LightGray
            ' Zeitschrittbeschriftung der X-Achse
            RoChart1.ChartArea.AxisX.AnnoFormat = C1.Win.C1Chart.FormatEnum.Time
            ' X-Achsenbeschriftung unterhalb
            RoChart1.ChartArea.AxisX.Compass = C1.Win.C1Chart.CompassEnum.South
            ' Textcolor der X-Achse
            RoChart1.ChartArea.AxisX.ForeColor = Color.Black
            ' X-Achse sichtbar
            RoChart1.ChartArea.AxisX.Visible = True
            ' min. Wert der Zeitachse
            RoChart1.ChartArea.AxisX.Min = Now.AddMinutes(-10).ToOADate
            ' max. Wert der Zeitachse
            RoChart1.ChartArea.AxisX.Max = Now.ToOADate
            ' Achse ohne Beschriftung
            RoChart1.ChartArea.AxisX.Text = ""

            ' Optionen: Y-Achse links
            ' Grid
            RoChart1.ChartArea.AxisY.GridMajor.Visible = True
            RoChart1.ChartArea.AxisY.GridMajor.Color = Color.LightGray
            ' Werteformat der Y-Achse
            RoChart1.ChartArea.AxisY.AnnoFormat = C1.Win.C1Chart.FormatEnum.Decimal
            ' Benennung links
            RoChart1.ChartArea.AxisY.Compass = C1.Win.C1Chart.CompassEnum.West
            ' Textcolor der Y-Achse
            RoChart1.ChartArea.AxisY.ForeColor = Color.Black
            ' Y-Achse sichtbar
            RoChart1.ChartArea.AxisY.Visible = True
            'Min, Max für die Y-Achse
            RoChart1.ChartArea.AxisY.AutoMin = False
            RoChart1.ChartArea.AxisY.AutoMax = False
            RoChart1.ChartArea.AxisY.Min = 0
            RoChart1.ChartArea.AxisY.Max = 100
            RoChart1.ChartArea.AxisY.Text = ""

            ' Optionen: Serientechnik
            ' Datenverknüpfung
            RoChart1.ChartGroups.Group0.ChartData.SeriesList.Clear()

            'Temperatur
            Newser = New C1.Win.C1Chart.ChartDataSeries
            Newser.LineStyle.Thickness = 1
            Newser.FitType = C1.Win.C1Chart.FitTypeEnum.Line
            Newser.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
            Newser.LineStyle.Color = Color.Blue
            Newser.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
            Newser.Display = C1.Win.C1Chart.SeriesDisplayEnum.Show
            Newser.LegendEntry = False
            RoChart1.ChartGroups.Group0.ChartData.SeriesList.Add(Newser)
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class

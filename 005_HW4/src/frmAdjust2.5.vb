' Drives the adjustment dialog for a connected measuring device. The user records up to two
' temperature reference points into TempAquire and writes them to the device, then either adjusts
' the temperature coefficients from those points or prints a calibration report. Every device
' exchange goes through Device.Read or Device.Write and counts as done only when it returns
' AsciiProtocol.eCODE.SUCCESS; over HCC or HygroLog a measurement is read first so that
' Device.Measure is current. UpdateSimulation recomputes the humidity and temperature chain from
' raw test results and places it next to the values the device reports. Load and FormClosing wait
' on CommunicationStatus and the worker, and PT100 mode skips both waits. Most methods catch
' exceptions and log them through Var.Event_Logg instead of rethrowing.
Option Strict On


Imports IxlaVia

Partial Public Class frmAdjust2
    Inherits MyBaseForm

#Region "Temp Functions"
    ''' <summary>
    ''' Clears the acquired humidity points on the device by writing a ClearAquired action for Humi
    ''' with probe 0 and reference 0. It returns True only when that write succeeds. If an exception
    ''' is caught, the result keeps its default of False.
    ''' </summary>
    Private Function DeleteHumiAquired() As Boolean
        Try
            If Device.CommViaHCC = True Or Device.CommViaHygroLog = True Then
                ' A failed refresh read does not abort the clear. The method waits 2 s and still
                ' sends the clear command.
                If Device.Read(Device.Measure) <> AsciiProtocol.eCODE.SUCCESS Then
                    Threading.Thread.Sleep(2000)
                End If
            End If

            DeleteHumiAquired = False
            Device.Adjust.Action = DeviceBase.DeviceAdjust.eAdjAction.ClearAquired
            Device.Adjust.Parameter = DeviceBase.DeviceAdjust.eAdjParameter.Humi
            Device.Adjust.ProbeNumber = 0
            Device.Adjust.RefValue = 0
            ' The extra parentheses pass Device.Adjust as an expression, so a ByRef parameter in
            ' Write could not write back into the property.
            If Device.Write((Device.Adjust), -1) = AsciiProtocol.eCODE.SUCCESS Then
                ' The local count and the point display are reset only after the device has
                ' accepted the clear.
                Device.SensorData.AquireCount = 0
                Me.ShowHumiPoints()
                DeleteHumiAquired = True
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' Clears the temperature points by zeroing TempAquire.AquireCount and writing the whole block
    ''' back to the device. ShowTempPoints runs only when that write succeeds. Without a success, or
    ''' on an exception, the result is the default False.
    ''' </summary>
    Private Function DeleteTempAquired() As Boolean
        Try
            If Device.CommViaHCC = True Or Device.CommViaHygroLog = True Then
                If Device.Read(Device.Measure) <> AsciiProtocol.eCODE.SUCCESS Then
                    Threading.Thread.Sleep(2000)
                End If
            End If

            Me.TempAquire.AquireCount = 0
            If Device.Write((Me.TempAquire), -1) = AsciiProtocol.eCODE.SUCCESS Then
                DeleteTempAquired = True
                Me.ShowTempPoints()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

#End Region

#Region "Sub"
    ''' <summary>
    ''' Needs at least ten entries in Device.Test.Result. Index 0 is the humidity counts, 1 is H0, 2
    ''' and 3 are Adj1 and Adj2, 4 is TK, 5 is SQ before negation, 6 is Humi, 7 is the temperature
    ''' counts times 1000, 8 is T0 and 9 is Temp. Nothing is updated unless both the raw humidity
    ''' counts and the raw temperature counts are positive.
    ''' </summary>
    Protected Sub UpdateSimulation()
        Try
            If Device.Test.Result Is Nothing Then Exit Sub
            If Device.Test.Result.Length < 10 Then Exit Sub
            If Val(Device.Test.Result(7)) > 0 And Val(Device.Test.Result(0)) > 0 Then
                ' The raw temperature value is divided by 1000, rounded to two decimals as text,
                ' and then converted to an integer. For example, 123456 becomes 123.456, then
                ' "123.46", then 123.
                Me.InternalSimulation.TempCounts = CInt(Format(Val(Device.Test.Result(7)) / 1000, "0.00"))
                Me.InternalSimulation.T0 = CSng(Format(Device.SensorData.CalcT0(Me.InternalSimulation.TempCounts), "0.00"))
                Me.InternalSimulation.Temp = CSng(Format(Device.SensorData.CalcTemp(Me.InternalSimulation.T0), "0.00"))
                Me.InternalSimulation.HumiCounts = CInt(Val(Device.Test.Result(0)))
                Me.InternalSimulation.H0 = CSng(Val(Device.Test.Result(1)))
                Me.InternalSimulation.Adj1 = Device.SensorData.CalcA1(Me.InternalSimulation.H0)
                ' The second correction is computed from H0 already shifted by the first
                ' correction. H1 is then the sum of all three values.
                Me.InternalSimulation.Adj2 = Device.SensorData.CalcA2(Me.InternalSimulation.H0 + Me.InternalSimulation.Adj1)
                Me.InternalSimulation.H1 = Me.InternalSimulation.H0 + Me.InternalSimulation.Adj1 + Me.InternalSimulation.Adj2
                ' TK uses the Celsius temperature. The Fahrenheit conversion below has to stay
                ' after this line, or the compensation would be computed from the wrong unit.
                Me.InternalSimulation.TK = Device.SensorData.CalcTK(Me.InternalSimulation.H1, Me.InternalSimulation.Temp)
                Me.InternalSimulation.H2 = Me.InternalSimulation.H1 + Me.InternalSimulation.TK
                ' SQ is the negated index 5 both here and in the readout. Humi is therefore H2
                ' minus that raw value.
                Me.InternalSimulation.SQ = CSng(-1 * (Val(Device.Test.Result(5))))
                Me.InternalSimulation.Humi = Me.InternalSimulation.H2 + Me.InternalSimulation.SQ
                If Me.IsFarenheit = True Then
                    Me.InternalSimulation.Temp = CSng(Me.InternalSimulation.Temp * 1.8 + 32.0)
                End If
                ' Refreshes the controls bound to the simulated values. The argument False tells
                ' the binding that only values changed, not the schema.
                Me.SimulationBindingSource.ResetBindings(False)

                ' The readout side takes the device's own intermediate values directly from the
                ' result array, so they can be compared with the recomputed chain above. Only H1
                ' and H2 are summed locally.
                Me.InternalReadout.HumiCounts = Me.InternalSimulation.HumiCounts
                Me.InternalReadout.H0 = CSng(Val(Device.Test.Result(1)))
                Me.InternalReadout.Adj1 = CSng(Val(Device.Test.Result(2)))
                Me.InternalReadout.Adj2 = CSng(Val(Device.Test.Result(3)))
                Me.InternalReadout.H1 = CSng(Format(Me.InternalReadout.H0 + Me.InternalReadout.Adj1 + Me.InternalReadout.Adj2, "0.00"))
                Me.InternalReadout.TK = CSng(Val(Device.Test.Result(4)))
                Me.InternalReadout.H2 = CSng(Format(Me.InternalReadout.H1 + Me.InternalReadout.TK, "0.00"))
                Me.InternalReadout.SQ = CSng(-1 * (Val(Device.Test.Result(5))))
                Me.InternalReadout.Humi = CSng(Val(Device.Test.Result(6)))
                Me.InternalReadout.TempCounts = CInt(Format(Val(Device.Test.Result(7)) / 1000, "0.00"))
                Me.InternalReadout.T0 = CSng(Val(Device.Test.Result(8)))
                Me.InternalReadout.Temp = CSng(Val(Device.Test.Result(9)))
                Me.InternalValuesBindingSource.ResetBindings(False)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Form Event"
    ''' <summary>
    ''' The close is refused while communication is InProgress and also after it reports Success.
    ''' This applies to the Cancel buttons too.
    ''' </summary>
    Private Sub frmAdjust2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Me.CommunicationStatus = eStatus.InProgress Or Me.CommunicationStatus = eStatus.Success Then
                e.Cancel = True
                Exit Sub
            End If

            If IsPT100 = True Then Exit Sub

            ' Requests cancellation of the worker, then pumps messages until it stops. This lets
            ' completion events that need the UI thread still run before the form goes away.
            ThreadWorker.CancelAsync()
            While ThreadWorker.IsBusy
                Application.DoEvents()
            End While
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' In PT100 mode no coefficients are read. Otherwise the form pumps messages until any running
    ''' exchange finishes, and only then starts reading Device.SensorData, so two exchanges never
    ''' overlap.
    ''' </summary>
    Private Sub frmAdjust2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If IsPT100 = True Then Exit Sub

            'beim Messgerät Koeffizienten lesen:
            While Me.CommunicationStatus = eStatus.InProgress
                Application.DoEvents()
            End While
            Me.SetupReadProgress((Device.SensorData))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Treeview"

    ''' <summary>
    ''' Maps a tree node to the panel whose name is the node name without a two-character suffix.
    ''' For example, node "pnlTemp_2" becomes "pnlTemp", that panel is brought to the front, and the
    ''' full name "pnlTemp_2" is kept in Panel2.Tag.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim stmp As String
        Dim tmp As Panel
        Try
            stmp = e.Node.Name
            For Each tmp In Me.SplitContainer1.Panel2.Controls
                ' The trim sits inside the loop. It is applied again on each pass while the name
                ' still contains an underscore, and it is not applied at all if Panel2 has no
                ' controls.
                If stmp.Contains("_") = True Then stmp = stmp.Substring(0, stmp.Length - 2)

                If tmp.Name = stmp Then
                    Me.SplitContainer1.Panel2.Tag = e.Node.Name
                    tmp.BringToFront()
                End If
            Next
            ' The humidity chart is redrawn each time its panel is selected, so it reflects the
            ' latest measurements.
            If stmp = "pnlHumiChart" Then
                Me.UpdateMeasurementChart()
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Buttons"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Single-point temperature adjustment in PT100 mode. The typed reference must be a number from
    ''' -100 to 200 in the displayed unit, and it is checked before the Fahrenheit conversion. So in
    ''' Fahrenheit mode 212 is rejected, while 100 is sent as (100-32)/1.8 = 37.78 °C.
    ''' </summary>
    Private Sub llPT100Adjust_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llPT100Adjust.LinkClicked
        Try
            If tbPT100Ref.Text = "" Then
                ShowToolTip(LNG("$150Hier Referenzwert eingeben"), Me.tbPT100Ref)
                Exit Sub
            End If

            If CheckFloat(Me.tbPT100Ref.Text) = False Then
                ShowToolTip(LNG("$151Referenzwert ungültig"), Me.tbPT100Ref)
                Exit Sub
            Else
                If (Var.RoVal(Me.tbPT100Ref.Text) < -100) Or (Var.RoVal(Me.tbPT100Ref.Text) > 200) Then
                    ShowToolTip(LNG("$151Referenzwert ungültig"), Me.tbPT100Ref)
                    Exit Sub
                End If
            End If
            Dim vReturn As Single = Var.RoVal(Me.tbPT100Ref.Text)
            If Me.IsFarenheit = True Then
                vReturn = CSng((vReturn - 32) / 1.8)
            End If
            Device.Adjust.Action = DeviceBase.DeviceAdjust.eAdjAction.Adjust
            Device.Adjust.Parameter = DeviceBase.DeviceAdjust.eAdjParameter.Temp
            Device.Adjust.ProbeNumber = 0
            Device.Adjust.RefValue = vReturn
            If Device.Write((Device.Adjust), -1) = AsciiProtocol.eCODE.SUCCESS Then
                ' Both outcomes are logged as user events with the unit type name and serial
                ' number from the INI entry at INI_Index.
                Var.INI.WriteUserEvt(Now(), IniFile.eINILogType.AdjustTemp, IniFile.StrUnit(INI_Index).UnitTypeName & " " & IniFile.StrUnit(INI_Index).sUnitSerialNumber)
                Me.lblStatus.Text = LNG("$153Temperatur erfolgreich justiert")
                Me.StatusStrip1.Refresh()
                CheckMakeAdjustProtokoll(False)
            Else
                Var.INI.WriteUserEvt(Now(), IniFile.eINILogType.AdjustTempError, IniFile.StrUnit(INI_Index).UnitTypeName & " " & IniFile.StrUnit(INI_Index).sUnitSerialNumber)
                Me.lblStatus.Text = LNG("$154Fehler beim Temperatur justieren")
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Adjusts the temperature coefficients from the one or two points recorded by
    ''' llTempAquire_LinkClicked. It requires the write-protection check to pass and at least one
    ''' point to be present.
    ''' </summary>
    Protected Sub llAdjustTemp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAdjustTemp.LinkClicked
        Dim sStatus As AsciiProtocol.eCODE
        Dim Temp As HygroClip.DeviceTempCoefficients
        Dim OffsetVal As Single
        Dim NewOffset As Single
        Dim UserEvent As System.Exception

        Try
            If CheckWriteProtection() = False Then Exit Sub

            If TempAquire.AquireCount = 0 Then
                ShowToolTip(LNG("$175Es muss mindestens 1 Messwert erfasst sein"), txbTempCali)
                Exit Sub
            End If

            Me.lblStatus.Text = LNG("$152Justiere Temperatur...")
            Me.StatusStrip1.Refresh()

            ' The stored points are converted in place, so TempAquire holds Celsius until a failed write converts them back.
            ' The nominal values are treated as Fahrenheit as well.
            If IsFarenheit = True Then
                Me.TempAquire.RefValue1 = CSng((Me.TempAquire.RefValue1 - 32) / 1.8)
                Me.TempAquire.RefValue2 = CSng((Me.TempAquire.RefValue2 - 32) / 1.8)
                Me.TempAquire.NominalValue1 = CSng((Me.TempAquire.NominalValue1 - 32) / 1.8)
                Me.TempAquire.NominalValue2 = CSng((Me.TempAquire.NominalValue2 - 32) / 1.8)
            End If

            'eine Messung durchführen und die IxlaVias updaten (ist wichtig wenn wir über Netzwerk kommunizieren)
            If Device.CommViaHCC = True Or Device.CommViaHygroLog = True Then
                sStatus = Device.Read(Device.Measure)
                If sStatus <> AsciiProtocol.eCODE.SUCCESS Then
                    System.Threading.Thread.Sleep(2000)
                End If
            End If

            ' Takes the displayed value before any new coefficients are written. AfterAdjustValue
            ' is filled from a fresh reading once the write succeeds.
            BeforeAdjustValue = Me.Label38.Text

            If TempAquire.AquireCount = 1 Then
                ' With one point, the measured nominal value is turned into a count; CInt rounds
                ' it to the nearest integer. CalcOffset then finds the offset that maps that count
                ' onto the reference. Coefficients A, B and C are resent unchanged from
                ' PT100Koefficients 0 to 2.
                OffsetVal = CSng(CalcCount(TempAquire.NominalValue1))
                NewOffset = CalcOffset(TempAquire.RefValue1, CInt(OffsetVal))
                Temp = New HygroClip.DeviceTempCoefficients
                Temp.CoefficientA = Device.SensorData.PT100Koefficients(0)
                Temp.CoefficientB = Device.SensorData.PT100Koefficients(1)
                Temp.CoefficientC = Device.SensorData.PT100Koefficients(2)
                Temp.Offset = NewOffset
                sStatus = Device.Write((Temp), -1)
            Else
                ' With two points, the values written are read from Device.SensorData after
                ' AdjustTemp2P has run. AdjustTemp2P must therefore come before this block is
                ' filled.
                AdjustTemp2P()
                Temp = New HygroClip.DeviceTempCoefficients
                Temp.CoefficientA = Device.SensorData.PT100Koefficients(0)
                Temp.CoefficientB = Device.SensorData.PT100Koefficients(1)
                Temp.CoefficientC = Device.SensorData.PT100Koefficients(2)
                Temp.Offset = Device.SensorData.TempOffset
                sStatus = Device.Write((Temp), -1)
            End If

            If sStatus = AsciiProtocol.eCODE.SUCCESS Then
                Var.INI.WriteUserEvt(Now(), IniFile.eINILogType.AdjustTemp, IniFile.StrUnit(INI_Index).UnitTypeName & " " & Device.Measure.Serialnumber)

                Me.lblStatus.Text = LNG("$153Temperatur erfolgreich justiert")
                Me.StatusStrip1.Refresh()

                Device.FDAInfo.TempAdjustDate = Now()
                Device.FDAInfo.TempAdjustID = CInt(IniFile.StrLiscense.lLiscenseSNR)
                Device.FDAInfo.TempAdjustCount = TempAquire.AquireCount
                ' The points stored in FDAInfo are the Celsius references. With a single point,
                ' the second element keeps its default of 0.
                Dim tmpData(1) As Single
                tmpData(0) = TempAquire.RefValue1
                If TempAquire.AquireCount = 2 Then
                    tmpData(1) = TempAquire.RefValue2
                End If
                Device.FDAInfo.TempAdjustPoints = tmpData
                Device.Write((Device.FDAInfo), -1)

                ShowFDAInfo()
                ShowTempGraph()

                ' Waits 1 s before re-reading. A failed read is retried once after 200 ms, and if
                ' both reads fail the after value becomes "--.--".
                System.Threading.Thread.Sleep(1000)
                'eine Messung durchführen und die IxlaVias updaten
                sStatus = Device.Read(Device.Measure)
                If sStatus <> AsciiProtocol.eCODE.SUCCESS Then
                    'hier mal einen zweiten Versuch starten!
                    System.Threading.Thread.Sleep(200)
                    sStatus = Device.Read(Device.Measure)
                End If
                ' IIf evaluates both arguments, so Probe(0).TempString is read even when the
                ' measurement failed.
                AfterAdjustValue = CStr(IIf(sStatus = AsciiProtocol.eCODE.SUCCESS, Device.Measure.Probe(0).TempString, "--.--"))

                CheckMakeAdjustProtokoll(False)
                ' The points are cleared only after a successful adjustment. On failure they are
                ' kept and converted back to the display unit, so the user can retry.
                DeleteTempAquired()
            Else
                Var.INI.WriteUserEvt(Now(), IniFile.eINILogType.AdjustTempError, IniFile.StrUnit(INI_Index).UnitTypeName & " " & Device.Measure.Serialnumber)
                Me.lblStatus.Text = LNG("$154Fehler beim Temperatur justieren")
                If IsFarenheit = True Then
                    Me.TempAquire.RefValue1 = CSng(Me.TempAquire.RefValue1 * 1.8 + 32.0)
                    Me.TempAquire.RefValue2 = CSng(Me.TempAquire.RefValue2 * 1.8 + 32.0)
                    Me.TempAquire.NominalValue1 = CSng(Me.TempAquire.NominalValue1 * 1.8 + 32.0)
                    Me.TempAquire.NominalValue2 = CSng(Me.TempAquire.NominalValue2 * 1.8 + 32.0)
                End If
            End If

        Catch UserEvent
            Var.Event_Logg(UserEvent.Message, UserEvent.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Records one reference point per click, up to two. The first click fills RefValue1 and
    ''' NominalValue1, the second fills RefValue2 and NominalValue2. The reference is checked
    ''' against -100 to 200 in the displayed unit.
    ''' </summary>
    Protected Sub llTempAquire_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTempAquire.LinkClicked
        Try
            If TempAquire.AquireCount >= 2 Then
                ShowToolTip(LNG("$176Es können nicht mehr als 2 Messpunkte erfasst werden"), txbTempCali)
                Exit Sub
            End If

            If txbTempCali.Text = "" Then
                ShowToolTip(LNG("$150Hier Referenzwert eingeben"), txbTempCali)
                Exit Sub
            End If

            If CheckFloat(Me.txbTempCali.Text) = False Then
                ShowToolTip(LNG("$151Referenzwert ungültig"), txbTempCali)
                Exit Sub
            Else
                If (Var.RoVal(Me.txbTempCali.Text) < -100) Or (Var.RoVal(Me.txbTempCali.Text) > 200) Then
                    ShowToolTip(LNG("$151Referenzwert ungültig"), txbTempCali)
                    Exit Sub
                End If
            End If

            Me.lblStatus.Text = LNG("$155Messpunkt erfassen...")
            Me.StatusStrip1.Refresh()
            If TempAquire.AquireCount = 0 Then
                TempAquire.RefValue1 = Var.RoVal(Me.txbTempCali.Text)
                ' The nominal value comes from the measurement already on screen. The refresh read
                ' below happens after this capture, not before it.
                TempAquire.NominalValue1 = Device.Measure.Probe(0).Temp
            Else
                TempAquire.RefValue2 = Var.RoVal(Me.txbTempCali.Text)
                TempAquire.NominalValue2 = Device.Measure.Probe(0).Temp
            End If
            TempAquire.AquireDate = Now()
            ' The count is raised before the write and lowered again when the device rejects
            ' the point.
            TempAquire.AquireCount += CByte(1)
            ' Over HCC or HygroLog the form always waits 2 s after the read, whatever the read
            ' returns.
            If Device.CommViaHCC = True Or Device.CommViaHygroLog = True Then
                Device.Read(Device.Measure)
                Threading.Thread.Sleep(2000)
            End If
            ' For example, with no points yet, entering 25.3 stores 25.3 as RefValue1 and raises
            ' the count to 1. If the device rejects the block, the count drops back to 0 and the
            ' slot is reused on the next click.
            If Device.Write((TempAquire), -1) = AsciiProtocol.eCODE.SUCCESS Then
                Me.ShowTempPoints()
                Me.txbTempCali.Text = ""
                Me.lblStatus.Text = LNG("$002OK")
            Else
                TempAquire.AquireCount -= CByte(1)
                Me.lblStatus.Text = LNG("$006Fehler")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Needs at least one recorded point. A report is produced only if the settings dialog returns
    ''' OK, and the points are cleared afterwards only when the chosen options ask for it. The Using
    ''' block disposes the dialog in every case.
    ''' </summary>
    Protected Sub llTempCalibrate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTempCalibrate.LinkClicked
        Try
            If TempAquire.AquireCount = 0 Then
                ShowToolTip(LNG("$175Es muss mindestens 1 Messwert erfasst sein"), txbTempCali)
                Exit Sub
            End If

            Using frm As New frmCalibReportSettings
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim settings As frmCalibReportSettings.ReportCreationOptions = frm.Settings
                    ShowKalibrationProtokoll(False, settings)
                    If settings.DeleteAcquired Then DeleteTempAquired()
                End If
            End Using

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class

' Event handlers and helpers of the adjustment form that write temperature coefficients, delete
' captured humidity and temperature points, take the current adjustment over as the factory
' adjustment, run a one-point humidity adjustment, and save or load sensor data files. Most
' device-changing handlers keep one order: check write protection, validate input, show a status
' text, read the measurement first on HCC or HygroLog links, write to the device, and refresh the
' display only on SUCCESS. CalcOffset, CalcCount and CalcT share their state through
' Device.SensorData: PT100Koefficients elements 0 and 1 (A and B), TempImportance and TempOffset.
' AdjustTemp2P changes that state while it iterates. Every method catches its exceptions and
' passes them to Var.Event_Logg, so after a failure the status text stays as it was last set.
Imports System.Threading
Imports IxlaVia

Partial Public Class frmAdjust2
	Inherits MyBaseForm

#Region "Variables"

	'=========================================================================
	' Variables
	'=========================================================================

#End Region

#Region "Handles"

	''' <summary>
	''' The first invalid box gets the tooltip and the boxes after it are not checked. Nothing is
	''' sent unless write protection and all three checks pass.
	''' </summary>
	Protected Sub llWriteTempCoeff_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llWriteTempCoeff.LinkClicked
		Dim ww As HygroClip.DeviceTempCoefficients
		Dim fNewValues(2) As Single
		Dim eError As AsciiProtocol.eCODE

		Try
			If CheckWriteProtection() = False Then Exit Sub
			If CheckFloat2(txbKoeffizientA.Text) = False Then
				ShowToolTip(LNG("$174Ungültige Eingabe"), txbKoeffizientA)
				Exit Sub
			End If
			If CheckFloat2(txbKoeffizientB.Text) = False Then
				ShowToolTip(LNG("$174Ungültige Eingabe"), txbKoeffizientB)
				Exit Sub
			End If
			If CheckFloat2(txbKoeffizientC.Text) = False Then
				ShowToolTip(LNG("$174Ungültige Eingabe"), txbKoeffizientC)
				Exit Sub
			End If

			' User event 333 is logged before anything is sent, so the entry exists even when the
			' write later fails.
			Var.INI.WriteUserEvt(Now, 333, IniFile.StrUnit(INI_Index).UnitTypeName & " " & Device.Measure.Serialnumber)

			lblStatus.Text = LNG("$172Temperaturkennlinie akualisieren")
			StatusStrip1.Refresh()

			ww = New HygroClip.DeviceTempCoefficients 'Caluclate Temp new
			ww.CoefficientA = Var.RoVal(txbKoeffizientA.Text)
			ww.CoefficientB = Var.RoVal(txbKoeffizientB.Text)
			ww.CoefficientC = Var.RoVal(txbKoeffizientC.Text)
			' The offset is copied unchanged from SensorData, so only the three coefficients
			' differ from what the form already holds.
			ww.Offset = Device.SensorData.TempOffset

			' On HCC or HygroLog links a measurement read comes first. If that read fails, a
			' two-second pause follows and the write is still attempted.
			If Device.CommViaHCC Or Device.CommViaHygroLog Then
				If Device.Read(Device.Measure) <> AsciiProtocol.eCODE.SUCCESS Then
					Thread.Sleep(2000)
				End If
			End If
			eError = Device.Write(ww, -1)
			' The 400 ms pause runs whatever the write returned, before the status text changes.
			Thread.Sleep(400)

			If eError = AsciiProtocol.eCODE.SUCCESS Then
				lblStatus.Text = LNG("$173Temperaturkennlinie aktualisiert")
				' SensorData is only changed after a SUCCESS result, so a failed write leaves the
				' local coefficients and the graph as they were.
				fNewValues(0) = ww.CoefficientA
				fNewValues(1) = ww.CoefficientB
				fNewValues(2) = ww.CoefficientC
				' A new three-element array replaces PT100Koefficients. Elements 0 and 1 are the A
				' and B that the temperature helpers below read.
				Device.SensorData.PT100Koefficients = fNewValues
				Device.SensorData.TempOffset = ww.Offset
				ShowTempGraph()
			Else
				lblStatus.Text = LNG("$006Kommunikationsfehler") 'Kommunikationsfehler
			End If
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	'=========================================================================
	' 2Punkt Justierung aus Temperaturerfassung berechnen 
	'=========================================================================
	Protected Function AdjustTemp2P() As Boolean
		Dim ReferenceT2 As Single
		Dim TmpCountT1, TmpCountT2 As Single
		Dim TmpTemp1, Temp2 As Single
		Dim TmpValue As Single
		Dim Tmp As Integer
		Dim A, B As Single
		Dim Koeffizienten() As Single

		Try
			' B is read once and stays fixed. Only element 0 (A) is refitted, and the whole array
			' is assigned back on each pass.
			Koeffizienten = Device.SensorData.PT100Koefficients
			B = Koeffizienten(1)

			' With fewer than two captured points the function returns False without touching
			' SensorData.
			If TempAquire.AquireCount < 2 Then  'Temperatur nicht erfasst
				Return False
			End If
			'Werte sortieren
			If TempAquire.RefValue1 > TempAquire.RefValue2 Then
				' The swap gives point 1 the lower reference value. Nominal values are swapped
				' too, so each pair stays together, and the new order is stored back into
				' TempAquire.
				TmpValue = TempAquire.RefValue1
				TempAquire.RefValue1 = TempAquire.RefValue2
				TempAquire.RefValue2 = TmpValue
				TmpValue = TempAquire.NominalValue1
				TempAquire.NominalValue1 = TempAquire.NominalValue2
				TempAquire.NominalValue2 = TmpValue
			End If

			' Both counts are computed once, before the loop, with the current coefficients and
			' the TempOffset that is still in place before it is reset on the next step.
			TmpCountT1 = CalcCount(TempAquire.NominalValue1)
			TmpCountT2 = CalcCount(TempAquire.NominalValue2)

			' The offset starts at 0 as a first estimate. Each of the nine passes (0 to 8) refines
			' the offset and A in turn.
			Device.SensorData.TempOffset = 0 'ersten Schätzwert
			For Tmp = 0 To 8
				'RefValue 1 als Referenz 
				TmpTemp1 = CalcOffset(TempAquire.RefValue1, CInt(TmpCountT1))
				' The offset is set so that point 1's count maps exactly to RefValue1 under the
				' current A and B.
				Device.SensorData.TempOffset = TmpTemp1

				' Temp2 is the value 100·(1+A·T+B·T²) that point 2's count implies with the new
				' offset. The next lines solve it for A, with B fixed and T = RefValue2. Example:
				' B = 0, RefValue2 = 100 and Temp2 = 138.5 give A = 38.5 / 10000 = 0.00385.
				Temp2 = TmpCountT2 / (Device.SensorData.TempImportance + Device.SensorData.TempOffset)
				ReferenceT2 = TempAquire.RefValue2
				A = (Temp2 - 100 - 100 * B * ReferenceT2 ^ 2) / (100 * ReferenceT2)

				'Werte in Sensor stopfen
				Koeffizienten(0) = A
				' A is written back on every pass, so the next CalcOffset uses it. This
				' alternation is why later passes differ from the first.
				Device.SensorData.PT100Koefficients = Koeffizienten

			Next
			' True comes after the fixed nine passes, with no convergence test. The result lives
			' only in SensorData and is not written to the device here.
			Return True
		Catch ex As Exception
			' After an exception the function reaches its end without a Return, so it yields
			' False.
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try

	End Function

	''' <summary>
	''' Inverse of CalcCount for the offset. Example: A = 0.004, B = 0 and Temp = 50 give 100·1.2 =
	''' 120; with Count 1200 and TempImportance 9 the result is 1200/120 − 9 = 1. After an exception
	''' it returns 0.
	''' </summary>
	Private Function CalcOffset(ByVal Temp As Single, ByVal Count As Integer) As Single
		Dim A, B As Single
		Dim TempCount As Single
		Try
			A = Device.SensorData.PT100Koefficients(0)
			B = Device.SensorData.PT100Koefficients(1)
			TempCount = 100 * (1 + A * Temp + B * Temp * Temp)
			Return (Count / TempCount) - Device.SensorData.TempImportance
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Function

	''' <summary>
	''' Count = 100·(1+A·T+B·T²) × (TempImportance + TempOffset), converted to the Integer return
	''' type. Example: A = 0.004, B = 0, T = 50 and a sum of 10 give 120 × 10 = 1200.
	''' </summary>
	Private Function CalcCount(ByVal Temp As Single) As Integer
		Dim A, B As Single
		Dim TempCount As Single

		Try
			A = Device.SensorData.PT100Koefficients(0)
			B = Device.SensorData.PT100Koefficients(1)

			TempCount = 100 * (1 + A * Temp + B * Temp * Temp)
			Return ((TempCount * (Device.SensorData.TempImportance + Device.SensorData.TempOffset)))

		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Function

	''' <summary>
	''' Inverse of CalcCount for the temperature. It divides the count by (TempImportance +
	''' TempOffset), then takes the plus-root solution of 100·(1+A·T+B·T²) = that value. B must be
	''' non-zero because 200·B is the divisor.
	''' </summary>
	Private Function CalcT(ByVal Count As Integer) As Single
		Dim A, B As Single
		Dim TempCount As Single

		Try
			TempCount = Count / (Device.SensorData.TempImportance + Device.SensorData.TempOffset)
			A = Device.SensorData.PT100Koefficients(0)
			B = Device.SensorData.PT100Koefficients(1)

			Return (((-100 * A) + Math.Sqrt(((100 * A) ^ 2) - 400 * B * (100 - TempCount))) / (200 * B))

		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Function

	''' <summary>
	''' Humidity points are deleted by a device call with the selected index. Temperature points are
	''' removed in TempAquire, which is then written back whole.
	''' </summary>
	Protected Sub cmDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteItem.Click
		Dim eError As AsciiProtocol.eCODE

		Try
			If lwHumi.Focused And lwHumi.SelectedItems.Count = 1 Then
				If CheckWriteProtection() = False Then Exit Sub
				lblStatus.Text = LNG("$167Messwerte löschen")
				StatusStrip1.Refresh()
				If Device.DeleteAquiredHumiPoint(lwHumi.SelectedIndices(0)) = True Then
					lblStatus.Text = LNG("$168Messwerte gelöscht")
					ShowHumiPoints()
				Else
					lblStatus.Text = LNG("$006Kommunikationsfehler") 'Kommunikationsfehler
				End If
			End If

			If lwTemp.Focused And lwTemp.SelectedItems.Count = 1 Then
				If CheckWriteProtection() = False Then Exit Sub
				lblStatus.Text = LNG("$167Messwerte löschen")
				StatusStrip1.Refresh()
				' Deleting index 1 only lowers the count to 1. Deleting index 0 with two points
				' moves point 2 into slot 1 and sets the count to 1; with one point the count
				' becomes 0.
				If lwTemp.SelectedIndices(0) = 1 Then 'Zweiten punkt löschen 
					TempAquire.AquireCount = 1
				ElseIf lwTemp.SelectedIndices(0) = 0 Then 'ersten punkt löschen, zweiten hochkopieren
					If TempAquire.AquireCount = 1 Then
						TempAquire.AquireCount = 0
					Else
						TempAquire.AquireCount = 1
						TempAquire.RefValue1 = TempAquire.RefValue2
						TempAquire.NominalValue1 = TempAquire.NominalValue2
					End If
				End If
				If Device.CommViaHCC Or Device.CommViaHygroLog Then
					If Device.Read(Device.Measure) <> AsciiProtocol.eCODE.SUCCESS Then
						Thread.Sleep(2000)
					End If
				End If
				' TempAquire stays changed in memory even if this write fails. Only the list
				' refresh is skipped then.
				eError = Device.Write(TempAquire, -1)
				If eError = AsciiProtocol.eCODE.SUCCESS Then
					lblStatus.Text = LNG("$168Messwerte gelöscht")
					ShowTempPoints()
				Else
					lblStatus.Text = LNG("$006Kommunikationsfehler") 'Kommunikationsfehler
				End If
			End If

		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	''' <summary>
	''' The menu opens only while one of the two lists has focus. Delete Item is enabled only when
	''' that list has a selection.
	''' </summary>
	Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
		Try
			'Close by Default
			e.Cancel = True
			If lwHumi.Focused = True Then
				e.Cancel = False
				If lwHumi.SelectedItems.Count = 0 Then
					cmDeleteItem.Enabled = False
				Else
					cmDeleteItem.Enabled = True
				End If
			End If

			If lwTemp.Focused = True Then
				e.Cancel = False
				If lwTemp.SelectedItems.Count = 0 Then
					cmDeleteItem.Enabled = False
				Else
					cmDeleteItem.Enabled = True
				End If
			End If

		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	''' <summary>
	''' This forwards sender and event args to the delete-all handler of whichever list has focus.
	''' </summary>
	Protected Sub cmDeleteAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteAllItems.Click
		Try
			If lwHumi.Focused = True Then
				tsmDeleteHumi_Click(sender, e)
			End If

			If lwTemp.Focused = True Then
				tsmDeleteTemp_Click(sender, e)
			End If

		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub


	''' <summary>
	''' The link text always names the view that the next click will show.
	''' </summary>
	Private Sub llChartOrTable_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChartOrTable.LinkClicked
		Try
			If Chart1.Visible = True Then
				Chart1.Visible = False
				llChartOrTable.Text = LNG("$184Chart anzeigen")
				llChartOrTable.BackColor = Drawing.Color.Transparent
			Else
				Chart1.Visible = True
				llChartOrTable.Text = LNG("$185Tabelle anzeigen")
				llChartOrTable.BackColor = Drawing.Color.WhiteSmoke
			End If
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	Private Sub tsmGenerateDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGenerateDefault.Click
		Dim fNewSensitive As Single
		Dim Index As Integer
		Dim bJustOnce As Boolean

		Try
			' bJustOnce ends True if any AdjustValues entry is non-zero. With all zeros, or an
			' empty array, only the "no adjustment" message appears.
			For Index = 0 To Device.SensorData.AdjustValues.Length - 1
				If Device.SensorData.AdjustValues(Index) <> 0 Then
					bJustOnce = True
				End If
			Next

			If bJustOnce = True Then
				If MsgBox(LNG("$186Die Justierdaten werden in die Werkjustierung übernommen (Dieser Vorgang kann nicht rückgängig gemacht werden)"), vbYesNo, LNG("$187Werkjustierung erstellen")) = vbYes Then

					Dim HumiAdjust As Boolean = False
					' This handler on the shared Communication.ExceptionEvent flags any exception
					' raised while AdjustToDefault runs. It is removed right after that call, so
					' later exceptions are not counted.
					Dim ExceptionHandler As IxlaVia.Communication.ExceptionEventEventHandler = Sub(sender1, e1)
																									 HumiAdjust = True
																								 End Sub
					AddHandler IxlaVia.Communication.ExceptionEvent, ExceptionHandler
					Device.SensorData.AdjustToDefault()
					RemoveHandler IxlaVia.Communication.ExceptionEvent, ExceptionHandler
					Me.Refresh()
					' When the flag is set, the method returns before anything is written to the
					' device.
					If HumiAdjust = True Then
						MsgBox(LNG("$162Fehler beim Feuchte justieren"), MsgBoxStyle.Critical)
						Exit Sub
					End If
					If Device.CommViaHCC Or Device.CommViaHygroLog Then
						If Device.Read(Device.Measure) <> AsciiProtocol.eCODE.SUCCESS Then
							Thread.Sleep(2000)
						End If
					End If


					AddHandler Device.WriteDataProgress, AddressOf Device_WriteDataProgress 'Ramfehler melden

					' The sensor data is written with both tables, the new factory table and the
					' zeroed adjust values. Progress events are reported only during this write.
					Device.SensorData.WriteMode = HygroClip.DeviceSensorData.eWriteMode.OHNE_GEW_UND_TRIM
					Dim eWriteResult As AsciiProtocol.eCODE = Device.Write(Device.SensorData, -1)

					RemoveHandler Device.WriteDataProgress, AddressOf Device_WriteDataProgress 'von Ramfehler melden

					' On failure the bar is hidden here in case the progress callback left it
					' visible. FDAInfo is then left unchanged.
					If eWriteResult <> AsciiProtocol.eCODE.SUCCESS Then
						lblStatus.Text = LNG("$006Kommunikationsfehler") 'Kommunikationsfehler
						pbProgress.Visible = False
						Exit Sub
					End If

					' The licence serial number, the current time, and the prior adjust count and
					' points become the new original record. HumiAdjustCount is then reset to 0.
					Device.FDAInfo.OriginalHumiID = IniFile.StrLiscense.lLiscenseSNR
					Device.FDAInfo.OriginalHumiDate = Now()
					Device.FDAInfo.OriginalHumiCount = Device.FDAInfo.HumiAdjustCount
					Device.FDAInfo.OriginalHumiPoints = Device.FDAInfo.HumiAdjustPoints
					Device.FDAInfo.HumiAdjustCount = 0

					' The FDAInfo write result is not checked, and the status still turns to OK.
					Device.Write(Device.FDAInfo, -1)
					ShowFDAInfo()

					' User event 336 is logged only after the sensor-data write succeeded.
					Var.INI.WriteUserEvt(Now, 336, IniFile.StrUnit(INI_Index).UnitTypeName & " " & Device.Measure.Serialnumber)

					lblStatus.Text = LNG("$002OK")
					pbProgress.Visible = False
					ShowHumiGraph()
				End If
			Else
				MsgBox(LNG("$196Keine Justierung vorhanden"), MsgBoxStyle.OkOnly, LNG("$187Werkjustierung erstellen"))
			End If
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub


	''' <summary>
	''' Index 0 sets up the bar with MaxIndex as its maximum, 1 to MaxIndex show a percentage, and
	''' anything higher hides the bar. Example: WriteIndex 50 of MaxIndex 200 shows 25%.
	''' </summary>
	Private Sub Device_WriteDataProgress(ByVal WriteIndex As Integer, ByVal MaxIndex As Integer)
		Try
			If WriteIndex = 0 Then 'init progress bar
				pbProgress.Value = 0
				pbProgress.Maximum = MaxIndex
				pbProgress.Visible = True
			ElseIf WriteIndex <= MaxIndex Then
				lblStatus.Text = LNG("$099Writing") & " " & Format(WriteIndex / MaxIndex * 100, "0") & "%"
				pbProgress.Value = WriteIndex
			Else
				' Finaly close progress bar
				pbProgress.Visible = False
			End If
			StatusStrip1.Refresh()
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	Private Sub llShowTempChart_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llShowTempChart.LinkClicked
		Try
			' A Chart2 of Nothing is treated like a hidden chart. ShowTempGraph runs first, so
			' Chart2 must exist once it returns.
			If Chart2 Is Nothing OrElse Chart2.Visible = False Then
				ShowTempGraph()
				Chart2.Visible = True
				llShowTempChart.Text = LNG("$085Koeff anzeigen")
				llShowTempChart.BackColor = Color.WhiteSmoke
			Else
				Chart2.Visible = False
				llShowTempChart.Text = LNG("$084Chart anzeigen")
				llShowTempChart.BackColor = Color.Transparent
			End If
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	Protected Sub SetupReadProgress(ByRef ReadObject As IReadProperty)
		Try
			Dim Elements() As String
			' ReadCommand is fetched late-bound through CObj, so the object must expose it at run
			' time. A command with fewer than three fields throws, and the exception is logged.
			Elements = CType(CObj(ReadObject).ReadCommand, String).Split(";")
			If Elements(0).StartsWith("ERD") Then
				' The bar appears only for ERD commands whose third field exceeds 50. Its maximum
				' is that value × 4 + 10; for example, 100 gives 410.
				If Val(Elements(2)) > 50 Then
					pbProgress.Value = 0
					pbProgress.Maximum = (Val(Elements(2)) * 4) + 10
					pbProgress.Visible = True
				End If
			End If
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	Protected Sub ReadTimerTick(ByVal Count As Integer)
		Try
			' Calls from another thread are marshalled to the UI thread through
			' DelegatReadTimerTick with Invoke, which waits until the call finishes.
			If Me.InvokeRequired Then
				Me.Invoke(DelegatReadTimerTick, New Object() {Count})
			Else
				' Counts at or above Maximum are ignored, so Value never exceeds the bar's range.
				If Count < pbProgress.Maximum Then
					pbProgress.Value = Count
				End If
				StatusStrip1.Refresh()
			End If
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	Private Sub SpeichernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
		Dim FDialog As New SaveFileDialog
		Dim strFilter As String
		Try
			strFilter = LNG("$192Sensordaten") & " (*.ADJ)|*.ADJ|" & LNG("$193Alles") & " (*.*)|*.*"
			FDialog.Title = LNG("$194Datei speichern")
			FDialog.Filter = strFilter
			' With no remembered folder the dialog starts in sDefaultPathSYSFile.
			If IniFile.StrHW4Set.DirectoryAdjust = "" Then
				FDialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
			Else
				FDialog.InitialDirectory = IniFile.StrHW4Set.DirectoryAdjust
			End If
			If FDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
				' Remembers the folder of the chosen file for the next save.
				IniFile.StrHW4Set.DirectoryAdjust = IO.Path.GetDirectoryName(FDialog.FileName)
				Device.SaveToXML(FDialog.FileName, Device.SensorData)
			End If
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		Finally
			' The dialog is disposed even when saving throws.
			FDialog.Dispose()
		End Try
	End Sub

	Private Sub LadenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LadenToolStripMenuItem.Click
		Dim FDialog As New OpenFileDialog
		Try
			FDialog.Title = LNG("$195Datei öffnen")
			FDialog.Filter = LNG("$192Sensordaten") & " (*.ADJ)|*.ADJ|" & LNG("$193Alles") & " (*.*)|*.*"
			If IniFile.StrHW4Set.DirectoryAdjust = "" Then
				FDialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
			Else
				FDialog.InitialDirectory = IniFile.StrHW4Set.DirectoryAdjust
			End If
			If FDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
				' The folder is remembered even if loading later fails.
				IniFile.StrHW4Set.DirectoryAdjust = IO.Path.GetDirectoryName(FDialog.FileName)
				Dim Data As Object = Device.SensorData
				' Only when LoadFromXML returns True is Data cast back, made the new SensorData,
				' and the humidity graph and both point lists redrawn.
				If DeviceBase.LoadFromXML(FDialog.FileName, Data) Then
					Device.SensorData = DirectCast(Data, HygroClip.DeviceSensorData)
					ShowHumiGraph()
					ShowHumiPoints()
					ShowTempPoints()
				End If
			End If
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub


	Private Sub llGewichtenHumi_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llGewichtenHumi.LinkClicked
		Try
			If CheckWriteProtection() = False Then Exit Sub 'Prüfen obs pw eingegeben

			If txtHumiRef.Text = "" Then
				ShowToolTip(LNG("$150Hier Referenzwert eingeben"), txtHumiRef)
				Exit Sub
			End If

			If CheckFloat(txtHumiRef.Text) = False Then
				ShowToolTip(LNG("$151Referenzwert ungültig"), txtHumiRef)
				Exit Sub
			End If

			' Input must be a number from 0 to 100. With RoPCBAdjustRef = 3 it must also lie
			' between 0 and 1.
			If Var.RoVal(txtHumiRef.Text) < 0 Or Var.RoVal(txtHumiRef.Text) > 100 Then
				ShowToolTip(LNG("$151Referenzwert ungültig"), txtHumiRef)    'Eingabe ungültig %
				Exit Sub
			End If

			If IniFile.StrHW4Set.RoPCBAdjustRef = 3 And (Var.RoVal(txtHumiRef.Text) < 0 Or Var.RoVal(txtHumiRef.Text) > 1) Then			  '0% - 100%
				ShowToolTip(LNG("$151Referenzwert ungültig"), txtHumiRef)    'Eingabe ungültig %
				Exit Sub
			End If


			lblStatus.Text = LNG("$188Justiere Feuchtegewichtung")			 'Justiere Feuchtegewichtung 
			StatusStrip1.Refresh()
			Dim eError As AsciiProtocol.eCODE

			' Here the read result is ignored and the two-second wait always happens.
			If Device.CommViaHCC Or Device.CommViaHygroLog Then
				Device.Read(Device.Measure)
				Thread.Sleep(2000)	   'Warte 2 Sekunden
			End If

			Device.Adjust.Action = DeviceBase.DeviceAdjust.eAdjAction.Adjust
			Device.Adjust.Parameter = DeviceBase.DeviceAdjust.eAdjParameter.Humi
			Device.Adjust.ProbeNumber = 0
			Device.Adjust.RefValue = Var.RoVal(txtHumiRef.Text)

			' In mode 3 the input is a fraction, so it is scaled to percent; for example, 0.45
			' becomes RefValue 45.
			If IniFile.StrHW4Set.RoPCBAdjustRef = 3 Then			  '0% - 100%
				Device.Adjust.RefValue *= 100
			End If

			eError = Device.Write(Device.Adjust, -1)

			If eError = AsciiProtocol.eCODE.SUCCESS Then

				Device.FDAInfo.OriginalHumiDate = Now()
				Device.FDAInfo.OriginalHumiID = IniFile.StrLiscense.lLiscenseSNR
				Device.FDAInfo.OriginalHumiCount = 1
				' After success the original humidity record is overwritten with a single point.
				' It is a ten-element array with the reference in element 0 and the rest 0, and
				' the count is 1.
				Dim PointArray(9) As Single
				PointArray(0) = Device.Adjust.RefValue
				Device.FDAInfo.OriginalHumiPoints = PointArray

				Device.Write(Device.FDAInfo, -1)
				ShowFDAInfo()

				lblStatus.Text = LNG("$159Sensordaten zurücklesen")				'Sensordaten zurücklesen
				StatusStrip1.Refresh()
				' SensorData is read back so the graph and points show the device's state. The
				' read result goes into eError, but the success text is shown regardless.
				eError = Device.Read(Device.SensorData)
				ShowHumiGraph()
				ShowHumiPoints()
				lblStatus.Text = LNG("$160Feuchte erfolgreich justiert")  'Justierung erfolgreich
				StatusStrip1.Refresh()
			Else
				lblStatus.Text = LNG("$162Justierfehler")  'Justierfehler
			End If

		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

#End Region


End Class

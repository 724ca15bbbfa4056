' Holds the reading, display and helper logic of a form that shows adjustment data from a LowDp
' device. InitForm prepares the panels, menus and rights-dependent links. A background worker
' configures the port, reads the device blocks in a fixed order with retries, then reads the
' sensor data. It reports progress codes that the UI-thread handler turns into bindings, labels,
' the humidity point list and the chart. After a full read the worker keeps polling the
' measurement every 5 seconds until it is cancelled. The device objects, IsFarenheit and
' IsFrostPoint are shared state, so the display methods rely on the code 1 handler having run
' first.
Partial Class frmAdjustLowDp
    Inherits HW4.MyBaseForm

    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            ' Only nodes whose Tag holds a positive number are translated. The number is padded to
            ' six digits as the language key, so Tag "12" looks up "000012".
            If Val(Node.Tag) > 0 Then
                Dim sTxt As String = INI.ReadLanguageFile("[form.AdjustLowDp]", Format(Val(Node.Tag), "000000"))
                ' An empty or missing translation keeps the designer text.
                If sTxt > "" Then Node.Text = sTxt
            End If
            ' Recursion walks the whole subtree, so calling this on each root node covers every
            ' node.
            For Each locNode As TreeNode In Node.Nodes
                InitTreeNode(locNode)
            Next
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            ' Uses the same Tag-to-six-digit-key scheme as InitTreeNode.
            If Val(Menu.Tag) > 0 Then
                Dim sTxt As String = INI.ReadLanguageFile("[form.AdjustLowDp]", Format(Val(Menu.Tag), "000000"))
                If sTxt > "" Then Menu.Text = sTxt
            End If
            For Each locMenu As ToolStripItem In Menu.DropDownItems
                ' The exact type check skips separators and other item kinds, which have no
                ' sub-items to walk.
                If locMenu.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(locMenu)
                End If
            Next
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Protected Function LNG(TextConst As String) As String
        Try
            ' Characters 1 to 3 after the leading marker are the text number: "$101Daten…" gives
            ' 101, looked up as key "000101".
            Dim ConstNr As Integer = Val(TextConst.Substring(1, 3))
            Dim MyText As String
            If ConstNr > 0 Then MyText = INI.ReadLanguageFile("[form.AdjustLowDp]", Format(ConstNr, "000000"))
            ' Fallback when no translation exists or the number is 0: the constant with its first
            ' character and three digits cut out.
            If MyText = "" Then MyText = TextConst.Remove(0, 4)
            Return MyText
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function

    ''' <summary>
    ''' Sets up the form's look and visibility; it reads no device data itself.
    ''' </summary>
    Private Sub InitForm()
        Try
            If StrHW4Set.bShowBackgroundImageHW4 Then
                Const w As Integer = 510
                Const h As Integer = 300
                Const pixelfmt As System.Drawing.Imaging.PixelFormat = Imaging.PixelFormat.Format32bppPArgb
                ' A single 510×300 bitmap is drawn once and shared by all five panels as their
                ' background.
                Dim Dest = New System.Drawing.Bitmap(w, h, pixelfmt)
                Dim g As Graphics = Graphics.FromImage(Dest)
                g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                ' Using releases the source image and its file handle as soon as it has been drawn
                ' onto the bitmap.
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1a0.bmp")
                    g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                g.Dispose()
                pnlTempAdjust.BackgroundImage = Dest
                pnlTempExtras.BackgroundImage = Dest
                pnlHumiAdjust.BackgroundImage = Dest
                pnlTempInfo.BackgroundImage = Dest
                pnlHumiInfo.BackgroundImage = Dest
            End If

            ' Loading and default generation are offered only to the listed licence IDs; every
            ' other ID hides both menu items.
            If (StrLiscense.ByLiscenseID = 99) Or (StrLiscense.ByLiscenseID = 98) Or (StrLiscense.ByLiscenseID = 1) Then
                LadenToolStripMenuItem.Visible = True
                tsmGenerateDefault.Visible = True
            Else
                LadenToolStripMenuItem.Visible = False
                tsmGenerateDefault.Visible = False
            End If

            TreeView1.ExpandAll()
            InitMeasurementChart()
            lblStatus.Text = LNG("$101Daten werden gelesen...")
            ' The leading line breaks push the status text down into the middle of the empty
            ' humidity box.
            txbNoValuesHumi.Text = ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & LNG("$101Daten werden gelesen...")
            ' Without adjust rights, every link that writes to the device is hidden, along with
            ' the Extras menu.
            If Not meRight(eUserRights.Adjust) Then
                llAdjustTemp.Visible = False
                llHumiAdjust.Visible = False
                llHumiAquire.Visible = False
                llWriteTempCoeff.Visible = False
                tsmExtras.Visible = False
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Restarts the whole read sequence. The BackgroundWorker must not be busy here, or
    ''' RunWorkerAsync throws.
    ''' </summary>
    Public Overrides Sub DoRetry()
        CommunicationStatus = eStatus.InProgress
        lblStatus.Text = LNG("$101Daten werden gelesen...")
        ThreadWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Copies the unit's address and port from the unit table into the device object. The object is
    ''' passed ByRef, so the caller's instance is configured.
    ''' </summary>
    Public Shared Sub SetLowDpPortSettings(ByVal IniIndex As Integer, ByRef LowDpRef As IxlaVia.LowDp)
        Try
            LowDpRef.Address = StrUnit(IniIndex).byUnitAddress
            ' An empty unit interface address means the unit is reached through the master's
            ' interface as a slave, so the master's port type and address are used.
            If StrUnit(IniIndex).sUnitInterfaceAdr = "" Then
                LowDpRef.Slave = True
                ' Interface codes 0, 1 and 2 map to COM, USB and TCP. Any other code leaves
                ' PortType as it was.
                If StrUnit(IniIndex).iMasterInterface = 0 Then LowDpRef.PortType = IxlaVia.Communication.ePortType.COM
                If StrUnit(IniIndex).iMasterInterface = 1 Then LowDpRef.PortType = IxlaVia.Communication.ePortType.USB
                If StrUnit(IniIndex).iMasterInterface = 2 Then LowDpRef.PortType = IxlaVia.Communication.ePortType.TCP
                LowDpRef.PortAddress = StrUnit(IniIndex).sMasterInterfaceAdr
            Else
                LowDpRef.Slave = False
                If StrUnit(IniIndex).iUnitInterface = 0 Then LowDpRef.PortType = IxlaVia.Communication.ePortType.COM
                If StrUnit(IniIndex).iUnitInterface = 1 Then LowDpRef.PortType = IxlaVia.Communication.ePortType.USB
                If StrUnit(IniIndex).iUnitInterface = 2 Then LowDpRef.PortType = IxlaVia.Communication.ePortType.TCP
                LowDpRef.PortAddress = StrUnit(IniIndex).sUnitInterfaceAdr
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the worker thread and talks to the UI only through ReportProgress codes. Code 1
    ''' means the basic blocks were read, 2 means the sensor data was read, 3 means the measurement
    ''' was refreshed, and 99 means a failure.
    ''' </summary>
    Protected Overridable Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
        Try

            SetLowDpPortSettings(INI_Index, Device)
            Dim iErrCount As Integer
            Dim MyCode As IxlaVia.AsciiProtocol.eCODE
            ' Reads eight blocks in a fixed order. Step 0 is status and step 7 is properties. The
            ' later display code uses all of them.
            For i As Integer = 0 To 7
                Select Case i
                    Case 0
                        MyCode = Device.Read(Device.StatusInfo)
                    Case 1
                        MyCode = Device.Read(Device.FDA)
                    Case 2
                        MyCode = Device.Read(Device.Measure)
                    Case 3
                        MyCode = Device.Read(Device.MFG)
                    Case 4
                        MyCode = Device.Read(DevicePT1000Data)
                    Case 5
                        MyCode = Device.Read(DeviceInternalSensorData)
                    Case 6
                        MyCode = Device.Read(DeviceAquiredData)
                    Case 7
                        MyCode = Device.Read(Device.Properties)
                End Select
                ' The pause happens after the status read whether or not that read succeeded.
                If (StrUnit(INI_Index).sUnitID = "K") And (i = 0) Then
                    Threading.Thread.Sleep(1500) 'must wait after CopyLayout command
                End If
                If i = 2 Then
                    ' A measurement read can succeed with both probe values NaN; that case is
                    ' treated as a failed read so it gets retried.
                    If (Single.IsNaN(Device.Measure.Probe(0).Humi) And Single.IsNaN(Device.Measure.Probe(0).Temp)) Then
                        MyCode = IxlaVia.AsciiProtocol.eCODE.DATA_ERROR 'Communication error
                    End If
                End If
                ' On success the error counter resets. On failure the loop waits 200 ms and
                ' decrements i, so the same step is repeated. For example, if step 2 fails twice
                ' and then succeeds, the counter returns to 0 and step 3 follows.
                If MyCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    Threading.Thread.Sleep(20)
                    iErrCount = 0
                Else
                    Threading.Thread.Sleep(200)
                    iErrCount += 1
                    i -= 1
                End If
                ' Three failures in a row on one step end the loop. MyCode then still holds the
                ' failure, so the check after the loop reports 99.
                If iErrCount = 3 Then Exit For 'spezifischer eber robuster abbruch, wenn beim ersten lesen allas misslingt
            Next

            If MyCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                ThreadWorker.ReportProgress(1)
                ' The handler is attached only for this long read, so ReadTimerTick receives
                ' progress only from the sensor data transfer.
                AddHandler Device.ReadDataProgress, AddressOf ReadTimerTick
                MyCode = Device.Read(DeviceSensorData)
                RemoveHandler Device.ReadDataProgress, AddressOf ReadTimerTick
                If MyCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    ThreadWorker.ReportProgress(2)
                Else
                    ThreadWorker.ReportProgress(99)
                    Exit Sub
                End If
                ' TimeFlag starts at DateTime.MinValue, so the first pass polls at once; after
                ' that it polls every 5 seconds.
                Dim TimeFlag As DateTime
                While Not ThreadWorker.CancellationPending
                    If Now > TimeFlag Then
                        ' The live measurement is re-read only while an adjust or new-sensor page
                        ' is shown in the right panel.
                        If SplitContainer1.Panel2.Tag = "pnlHumiAdjust" Or SplitContainer1.Panel2.Tag = "pnlTempAdjust" Or SplitContainer1.Panel2.Tag = "pnlNewSensor" Then
                            Device.Read(Device.Measure)
                            ThreadWorker.ReportProgress(3)
                        End If
                        TimeFlag = Now.AddSeconds(5)
                    End If
                    ' The 200 ms sleep keeps the loop responsive to cancellation without busy
                    ' waiting.
                    Threading.Thread.Sleep(200)
                End While
            Else
                ThreadWorker.ReportProgress(99)
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
            ThreadWorker.ReportProgress(99)
        End Try
    End Sub

    ''' <summary>
    ''' Makes an independent copy of the FDA block by binary serialization, so OldFDAInfo keeps the
    ''' values as read even if Device.FDA is changed later.
    ''' </summary>
    Protected Sub CopyFDA()
        Dim SourceStream As New System.IO.MemoryStream(5000)
        Dim fmt As System.Runtime.Serialization.IFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Try

            fmt.Serialize(SourceStream, Device.FDA)
            SourceStream.Seek(0, System.IO.SeekOrigin.Begin)
            OldFDAInfo = New IxlaVia.LowDp.DeviceFDAInfo
            OldFDAInfo = CType(fmt.Deserialize(SourceStream), IxlaVia.LowDp.DeviceFDAInfo)
            SourceStream.Close()
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'UI-Thread
    Protected Overridable Sub backgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ThreadWorker.ProgressChanged
        Try
            ' Code 1 binds the freshly read blocks. CopyFDA must run before any change to
            ' Device.FDA so OldFDAInfo holds the device's state.
            If e.ProgressPercentage = 1 Then
                CommunicationStatus = eStatus.Success
                If Device.Measure.Probe(0).TempUnit.Trim.EndsWith("F") Then IsFarenheit = True
                ' Frost point is used when the device's calculation mode is DIFF. The same flag
                ' feeds the dew point conversion in ShowHumiPoints.
                IsFrostPoint = (Device.Properties.Calculation = IxlaVia.LowDp.DeviceProperties.eCalculation.DIFF)
                MeasurementBindingSource.DataSource = Device.Measure
                ' Mono drops the designer's DataMember "Probe" while the measurement source holds
                ' only its type; set again, the probe labels follow Measure.Probe(0).
                ProbeBindingSource.DataMember = "Probe"
                StatusInfoBindingSource.DataSource = Device.StatusInfo
                DeviceWriteDatesBindingSource.DataSource = Device.FDA
                CopyFDA()
                ShowFDAInfo()
                ShowHumiRef()
                ' the first adjust page, whose current value the worker reads (Mono selects no node itself)
                TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(0)
            ElseIf e.ProgressPercentage = 2 Then
                ' Code 2 fills the views that depend on the sensor data and marks the read as
                ' complete; Timer2 starts only after this point.
                pbProgress.Visible = False
                ShowHumiPoints()
                ' The PT1000 coefficients are shown in scientific notation with four decimals, for
                ' example 3.9083e-03.
                txbKoeffizientA.Text = Format(DevicePT1000Data.A, "0.0000e-00")
                txbKoeffizientB.Text = Format(DevicePT1000Data.B, "0.0000e-00")
                txbKoeffizientC.Text = Format(DevicePT1000Data.C, "0.0000e-00")
                lblVersion.Text = DeviceSensorData.VersionDefaultValues
                lblStatus.Text = LNG("$002OK")
                CommunicationStatus = eStatus.Completed
                UpdateMeasurementChart()
                Timer2.Enabled = True
            ElseIf e.ProgressPercentage = 3 Then
                ' Code 3 refreshes only the measurement bindings after each 5-second poll.
                MeasurementBindingSource.ResetBindings(False)
            Else
                ' Code 99 and any other code mark the read as failed.
                pbProgress.Visible = False
                CommunicationStatus = eStatus.Failed
                lblStatus.Text = LNG("$006Lesefehler")
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the FDA labels from Device.FDA, so Device.FDA must already be read.
    ''' </summary>
    Protected Overridable Sub ShowFDAInfo()
        Try
            If Device.FDA.OriginalHumiCount = 0 Then
                lblOriginalHumiPoints.Visible = False
                Label2.Visible = False
                Label26.Visible = False
            Else
                lblOriginalHumiPoints.Visible = True
                Label2.Visible = True
                Label26.Visible = True
                lblOriginalHumiPoints.Text = Device.FDA.OriginalHumiCount.ToString
            End If

            If Device.FDA.HumiAdjustCount > 0 Then
                lblHumiAdjustPoints.Text = Device.FDA.HumiAdjustCount.ToString
                lblHumiNa.Visible = False
                Label11.Visible = True
                Label21.Visible = True
                ' An adjust date of 1 Jan 2000 is shown as "NV" instead of the date label.
                If Device.FDA.HumiAdjustDate = New Date(2000, 1, 1) Then
                    Label21.Visible = False
                    lblHumiNa.Text = LNG("$260NV")
                    lblHumiNa.Visible = True
                End If
            Else
                lblHumiAdjustPoints.Text = ""
                lblHumiNa.Visible = False
                Label11.Visible = False
                Label21.Visible = False
            End If

            Dim sTemp As String = ""
            Dim i As Integer
            ' When a temperature adjustment exists, its date, ID and points are shown; otherwise
            ' the original temperature data is shown, with different captions.
            If Device.FDA.TempAdjustCount > 0 Then
                lblTempDate.Text = Device.FDA.TempAdjustDate.ToString
                lblTempID.Text = Device.FDA.TempAdjustID.ToString
                Label24.Text = LNG("$043HW4ID")
                Label81.Text = INI.ReadLanguageFile("[form.AdjustLowDp]", Format(45, "000000"))
                For i = 0 To Device.FDA.TempAdjustCount - 1
                    If IsFarenheit Then
                        ' Points are stored in °C. For Fahrenheit they are converted as C×1.8+32,
                        ' so 25 becomes "77.00°F".
                        sTemp &= Format(Device.FDA.TempAdjustPoints(i) * 1.8 + 32, "0.00") & "°F, "
                    Else
                        sTemp &= CStr(Device.FDA.TempAdjustPoints(i)) & "°C, "
                    End If
                Next
            Else
                lblTempDate.Text = Device.FDA.OriginalTempDate.ToString
                lblTempID.Text = Device.FDA.OriginalTempID.ToString
                Label24.Text = LNG("$242BRASATRAID")
                Label81.Text = INI.ReadLanguageFile("[form.AdjustLowDp]", Format(41, "000000"))
                For i = 0 To Device.FDA.OriginalTempCount - 1
                    If IsFarenheit Then
                        sTemp &= Format(Device.FDA.OriginalTempPoints(i) * 1.8 + 32, "0.00") & "°F, "
                    Else
                        sTemp &= CStr(Device.FDA.OriginalTempPoints(i)) & "°C, "
                    End If
                Next
            End If
            ' Removes the trailing ", " left by the last point. With no points the string is empty
            ' and stays empty.
            If sTemp.Length >= 2 Then sTemp = sTemp.Remove(sTemp.Length - 2)
            lblOriginalTempPoints.Text = sTemp
            DeviceWriteDatesBindingSource.ResetBindings(False)
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Protected Sub ShowToolTip(ByVal Text As String, ByVal Position As Control)
        'Position The Tooltip
        Static ToolTipShown As Boolean = False
        Try
            If Not ToolTipShown Then
                ToolTip1.Show(Text, Position, 10)
                ToolTipShown = True
            End If
            ToolTip1.Show(Text, Position, 3000)
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Protected Sub ShowHumiPoints()
        Try
            lwHumi.BeginUpdate()
            lwHumi.Items.Clear()
            ' With no acquired points, the placeholder text box is brought in front of the list.
            If DeviceInternalSensorData.AcquiredCount = 0 Then
                txbNoValuesHumi.Text = ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & LNG("$100keine Messwerte erfasst")
                txbNoValuesHumi.BringToFront()
                lblHumiAquire.Visible = False
                lblHumiAquire2.Visible = False
            Else
                ' At most 94 rows are listed (indices 0 to 93). A row is added only when all three
                ' value arrays contain that index.
                For i As Integer = 0 To Math.Min(DeviceInternalSensorData.AcquiredCount - 1, 93)
                    If i < DeviceAquiredData.NominalValues.Length And i < DeviceAquiredData.RawValues.Length And i < DeviceAquiredData.TemperatureValues.Length Then
                        Dim sItem As New ListViewItem(CStr(i + 1))
                        Dim Humi, Temp As Single
                        Humi = LowDpValueToHumi(DeviceAquiredData.NominalValues(i))
                        ' Temperatures are stored in hundredths, so 2345 becomes 23.45.
                        Temp = CSng(DeviceAquiredData.TemperatureValues(i) / 100)
                        Dim DewPoint As Single = LowDpHumiInDewFrostPoint(CSng(DeviceAquiredData.TemperatureValues(i) / 100), Humi)
                        If IsFarenheit Then
                            DewPoint = CSng(DewPoint * 1.8 + 32)
                        End If
                        ' The unit and type labels come from probe 0 of the current measurement.
                        sItem.SubItems.Add(String.Format("{0:0.0}{1} {2}", DewPoint, Device.Measure.Probe(0).CalcUnit, Device.Measure.Probe(0).CalcType))
                        lwHumi.Items.Add(sItem)
                    End If
                Next
                lwHumi.BringToFront()
                ' Scrolls to the newest point; this branch has at least one item whenever the
                ' arrays cover index 0.
                lwHumi.EnsureVisible(lwHumi.Items.Count - 1)
                lblHumiAquire.Visible = True
                lblHumiAquire2.Visible = True
            End If
            lwHumi.EndUpdate()
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Protected Function CheckFloat(ByVal Konst As String) As Boolean
        Try
            ' Accepts an optional minus sign, digits, and an optional point or comma decimal part,
            ' for example "-12,5" or "3.0". It rejects ".5", "5." and exponents.
            Return System.Text.RegularExpressions.Regex.IsMatch(Konst.Trim, "^-?[\d]+([\.,][\d]+)?$")
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    Protected Function CheckFloat2(ByVal Konst As String) As Boolean
        Try
            ' Also allows an exponent of one or two digits, so "1.5e-03" matches and "1e100" does
            ' not.
            Return System.Text.RegularExpressions.Regex.IsMatch(Konst.Trim, "^-?[\d]+([\.,][\d]+)?([eE][-\+]?[\d]{1,2})?$")
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    Protected Function LowDpValueToHumi(ByVal value As Single) As Single
        ' Three encodings: exactly 20000 gives 100; above 10000 gives the excess divided by 100,
        ' so 12550 gives 25.5; anything else is divided by 1000, so 5000 gives 5.
        If value = 20000 Then 'Sonderfall Adjust at Measuring End
            Return 100.0!
        ElseIf value > 10000 Then 'Negativer CalOffset: ( 10000 - CalOffset ) / 100
            Return (value - 10000) / 100.0!
        End If
        Return value / 1000
    End Function
    Protected Function LowDpHumiInDewFrostPoint(ByVal temp As Single, ByVal humi As Single) As Single
        ' IsFrostPoint, set from the device properties, decides whether a frost point or a dew
        ' point is computed.
        Return Calc.DewPointLikeLdp(humi, temp, IsFrostPoint)
    End Function

    ''' <summary>
    ''' Returns True when writing may go ahead. If the password is correct, PasswordEntered stays
    ''' set, so later calls skip the prompt.
    ''' </summary>
    Protected Function CheckWriteProtection() As Boolean
        Try
            If Not PasswordEntered And Device.StatusInfo.WriteProtect Then
                Dim Password As String = ProtectionInputBox.InputBox(LNG("$102Passwort eingeben"), LNG("$103Geräte Schreibschutz"), 8, False)
                ' A cancelled or empty entry returns False without a status message. A wrong
                ' password returns False and shows a message.
                If Password > "" Then
                    If Password = Device.Properties.Password Then
                        PasswordEntered = True
                        CheckWriteProtection = True
                        lblStatus.Text = ""
                    Else
                        lblStatus.Text = LNG("$104Passwort falsch")
                    End If
                End If
            Else
                CheckWriteProtection = True
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

End Class

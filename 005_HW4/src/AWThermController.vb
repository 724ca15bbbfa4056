' Runs a sequence of temperature/humidity measurement points on one AwTherm device and turns the
' finished run into a PDF report. Start sends the first point's setpoint and resets the rest to
' Waiting. Each Update call reads the latest probe values from the shared unit database and moves
' the first active point one stage along: WaitingTempStability, then DwellTime, then Processing,
' then Done, after which the next point is set up. _AwCont and _TempCont judge stability for the
' current point only and are replaced whenever a point is set up. When the last point finishes,
' LastPointDone fires and an automatic report may be written and mailed.
Imports System.Net

Public Class AWThermController
    Public Event MeasurementUpdated As EventHandler
    Public Event LastPointDone As EventHandler

    ''' <summary>
    ''' Index into Var.StrMyUnitDB; it selects the live readings, the port settings and the stored
    ''' history used for reports.
    ''' </summary>
    Private _IniIndex As Integer
    Public Property IniIndex As Integer
        Get
            Return _IniIndex
        End Get
        Set(ByVal value As Integer)
            _IniIndex = value
        End Set
    End Property

    Private _Points As List(Of AWThermPoint)
    Public Property Points As List(Of AWThermPoint)
        Get
            Return _Points
        End Get
        Set(ByVal value As List(Of AWThermPoint))
            _Points = value
        End Set
    End Property

    ''' <summary>
    ''' Stability evaluators for the point being measured; Start and SetupNextPoint create new ones
    ''' for each point.
    ''' </summary>
    Private _AWThermDriver As IxlaVia.AwTherm.AwTherm
    Private _AwCont As AwController
    Private _TempCont As AWE

    ''' <summary>
    ''' Only configures the driver's port; nothing is sent to the device until Start.
    ''' </summary>
    Public Sub New(deviceIndex As Integer)
        Me.IniIndex = deviceIndex
        Me.Points = New List(Of AWThermPoint)

        '' Instanciate Hardware
        _AWThermDriver = New IxlaVia.AwTherm.AwTherm()
        frmAwTherm.SetAwThermPortSettings(Me.IniIndex, _AWThermDriver)
    End Sub

    Public Sub Update()
        Try

            ' Get Current Humi and Temp
            Dim humi As Single = Var.StrMyUnitDB(Me.IniIndex).MyData.Probe(0).Value1
            Dim temp As Single = Var.StrMyUnitDB(Me.IniIndex).MyData.Probe(0).Value2
            Dim humiUnit As String = Var.StrMyUnitDB(Me.IniIndex).MyData.Probe(0).Value1Unit
            Dim tempUnit As String = Var.StrMyUnitDB(Me.IniIndex).MyData.Probe(0).Value2Unit
            ' Find first enabled point
            For i As Integer = 0 To _Points.Count - 1
                Dim refPt As AWThermPoint = _Points(i)
                ' All three active stages record the latest readings, so the displayed values stay
                ' current while a point is in progress.
                If (refPt.Status = AwThermPointStatus.WaitingTempStability Or refPt.Status = AwThermPointStatus.DwellTime Or _
                        refPt.Status = AwThermPointStatus.Processing) Then
                    refPt.Humi = humi
                    refPt.Temp = temp
                End If

                ' Only the temperature evaluator runs here; once it reports the end, the dwell
                ' clock starts from EndOfTempStability.
                If (refPt.Status = AwThermPointStatus.WaitingTempStability) Then
                    _TempCont.Update(temp)
                    refPt.TempTrend = _TempCont.TrendResult
                    If (_TempCont.HasEnded) Then
                        refPt.Status = AwThermPointStatus.DwellTime
                        refPt.EndOfTempStability = DateTime.Now
                    End If
                    Exit For
                End If

                ' Check if dwell time is over
                If (refPt.Status = AwThermPointStatus.DwellTime AndAlso DateTime.Now - refPt.EndOfTempStability > refPt.GuardTime) Then
                    refPt.Status = AwThermPointStatus.Processing
                    Exit For
                End If

                If (refPt.Status = AwThermPointStatus.Processing) Then
                    Me.ProcessActivePoint(refPt, humi, temp, tempUnit, humiUnit, i)
                    Exit For
                End If
            Next

            ' Raised on every call, even when no point changed.
            RaiseEvent MeasurementUpdated(Me, Nothing)
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' i is pt's index in _Points and is used to find the point that follows it.
    ''' </summary>
    Private Sub ProcessActivePoint(pt As AWThermPoint, humi As Single, temp As Single, tempUnit As String, humiUnit As String, i As Integer)
        ' Trends are copied on every call for display; the results are copied only once the
        ' evaluator reports the end.
        _AwCont.Update(humi, humiUnit, temp, tempUnit)

        pt.HumiTrend = _AwCont.HumiTrend
        pt.TempTrend = _AwCont.TempTrend
        If (_AwCont.HasEnded) Then
            pt.AWResult = _AwCont.HumiResult
            pt.TempResult = _AwCont.TempResult
            pt.Status = AwThermPointStatus.Done
            pt.End = DateTime.Now

            ' Check if there a next point
            If (_Points.Count > i + 1) Then
                ' pt now refers to the next point; the finished point has already been updated
                ' above.
                pt = _Points(i + 1)

                Me.SetupNextPoint(pt, tempUnit)
            Else
                Me.EndProcess()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same setup Start performs for the first point: send the setpoint, mark the point started and
    ''' create fresh evaluators.
    ''' </summary>
    Private Sub SetupNextPoint(ByVal pt As AWThermPoint, ByVal tempUnit As String)
        Dim setpoint As New IxlaVia.AwTherm.AwThermSetpoint()
        setpoint.TempSetpoint = pt.TempSetpoint
        Dim unit As IxlaVia.AwTherm.AwThermInfo.eTempUnit = IxlaVia.AwTherm.AwThermInfo.eTempUnit.Celcius
        ' Any unit text containing "F" selects Fahrenheit; an empty or other unit keeps Celsius.
        If (tempUnit > "" AndAlso tempUnit.Contains("F")) Then
            unit = IxlaVia.AwTherm.AwThermInfo.eTempUnit.Fahrenheit
        End If
        setpoint.TempUnit = unit
        ' On failure, the write is retried once after a 500 ms pause that blocks the calling
        ' thread; the point moves to WaitingTempStability whatever the second write returns.
        If (_AWThermDriver.Write(setpoint) <> IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
            Threading.Thread.Sleep(500)
            _AWThermDriver.Write(setpoint)
        End If
        pt.Status = AwThermPointStatus.WaitingTempStability
        pt.Start = DateTime.Now
        ' Okay, we have set the temperature on the device. Now do the setup of the humi test 
        ' and also the temperature stability test
        If (pt.AwMode = AwThermAWMode.AWQ) Then
            _AwCont = New AwController(Convert.ToInt32(pt.GuardTime.TotalMinutes), pt.MinHumiStability, pt.MinTempStability, Nothing, False, True)
            _TempCont = New AWE(pt.MinTempStability)
        Else
            _AwCont = New AwController(pt.MinHumiStability, pt.MinTempStability, Nothing)
            _TempCont = New AWE(pt.MinTempStability)
        End If
    End Sub

    ''' <summary>
    ''' LastPointDone is raised before the report, so its handlers run first; a report is made only
    ''' when Start was given settings with Enabled set.
    ''' </summary>
    Private Sub EndProcess()
        RaiseEvent LastPointDone(Me, Nothing)
        If (_AutoReportSettings.Enabled) Then
            Dim path As String = IO.Path.Combine(_AutoReportSettings.Path, _AutoReportSettings.Batch)
            path &= ".pdf"
            Dim i As Integer = 1
            ' Picks a free name: Batch.pdf first, then Batch#2.pdf, Batch#3.pdf and so on; i is
            ' incremented before use, so #1 never appears.
            While (IO.File.Exists(path))
                i += 1
                path = IO.Path.Combine(_AutoReportSettings.Path, _AutoReportSettings.Batch)
                path &= String.Format("#{0}.pdf", i)
            End While
            CreatePDFReport(path, _AutoReportSettings.Batch, _AutoReportSettings.Product, _AutoReportSettings.Comment, True, _AutoReportSettings.SendMail, _AutoReportSettings.MailAddresses)
        End If
    End Sub

    ''' <summary>
    ''' The settings are kept for EndProcess. With an empty Points list, no setpoint is sent and no
    ''' evaluators are created.
    ''' </summary>
    Public Sub Start(ars As AutoReportSettings)
        _AutoReportSettings = ars

        For Each pt As AWThermPoint In Me.Points
            ' Send new setpoint to device
            If (pt Is Me.Points(0)) Then
                Dim setpoint As New IxlaVia.AwTherm.AwThermSetpoint()
                Dim tempUnit As String = Var.StrMyUnitDB(Me.IniIndex).MyData.Probe(0).Value2Unit
                setpoint.TempSetpoint = pt.TempSetpoint
                Dim unit As IxlaVia.AwTherm.AwThermInfo.eTempUnit = IxlaVia.AwTherm.AwThermInfo.eTempUnit.Celcius
                If (tempUnit > "" AndAlso tempUnit.Contains("F")) Then
                    unit = IxlaVia.AwTherm.AwThermInfo.eTempUnit.Fahrenheit
                End If
                setpoint.TempUnit = unit
                If (_AWThermDriver.Write(setpoint) <> IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
                    Threading.Thread.Sleep(500)
                    _AWThermDriver.Write(setpoint)
                End If
                pt.Status = AwThermPointStatus.WaitingTempStability
                pt.Start = DateTime.Now
                pt.End = Nothing
                ' Okay, we have set the temperature on the device. Now do the setup of the humi test 
                ' and also the temperature stability test
                If (pt.AwMode = AwThermAWMode.AWQ) Then
                    _AwCont = New AwController(Convert.ToInt32(pt.GuardTime.TotalMinutes), pt.MinHumiStability, pt.MinTempStability, Nothing, False, True)
                    _TempCont = New AWE(pt.MinTempStability)
                Else
                    _AwCont = New AwController(pt.MinHumiStability, pt.MinTempStability, Nothing)
                    _TempCont = New AWE(pt.MinTempStability)
                End If
            Else
                pt.Status = AwThermPointStatus.Waiting
                pt.Start = Nothing
                pt.EndOfTempStability = Nothing
                pt.End = Nothing
            End If
        Next

        RaiseEvent MeasurementUpdated(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Only resets point states and times to Standby; nothing is sent to the device, and the
    ''' evaluators are left as they are.
    ''' </summary>
    Public Sub [Stop]()
        For Each pt As AWThermPoint In Me.Points
            pt.Status = AwThermPointStatus.Standby
            pt.Start = Nothing
            pt.EndOfTempStability = Nothing
            pt.End = Nothing
        Next
        RaiseEvent MeasurementUpdated(Me, Nothing)
    End Sub

    ''' <summary>
    ''' True while any point is in a status other than Standby or Done; an empty list gives False.
    ''' </summary>
    Public Function IsRunning() As Boolean
        For Each pt As AWThermPoint In Me.Points
            If (pt.Status <> AwThermPointStatus.Standby AndAlso pt.Status <> AwThermPointStatus.Done) Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' True only when every point is Done; an empty list also gives True.
    ''' </summary>
    Public Function IsDone() As Boolean
        For Each pt As AWThermPoint In Me.Points
            If (pt.Status <> AwThermPointStatus.Done) Then
                Return False
            End If
        Next

        Return True
    End Function

    Public Sub AddPoint(setPoint As AWThermPoint)
        Me.Points.Add(setPoint)

        RaiseEvent MeasurementUpdated(Me, Nothing)
    End Sub

    ''' <summary>
    ''' RemoveAt throws ArgumentOutOfRangeException for an index outside the list.
    ''' </summary>
    Public Sub DeletePoint(index As Integer)
        Me.Points.RemoveAt(index)

        RaiseEvent MeasurementUpdated(Me, Nothing)
    End Sub

#Region "Report"

    ''' <summary>
    ''' Manual report: the user picks the file, which is opened afterwards and never mailed;
    ''' cancelling the dialog writes nothing.
    ''' </summary>
    Public Sub CreateReport(batch As String, product As String, comments As String)
        Dim sfd As New SaveFileDialog
        sfd.Filter = "PDF Report(*.pdf)|*.pdf;"
        Dim exportFile As String
        If (sfd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            exportFile = sfd.FileName
            CreatePDFReport(exportFile, batch, product, comments, True, False, Nothing)
        Else
            Return
        End If
    End Sub

    ''' <summary>
    ''' Passed to Start and read by EndProcess when the last point is done.
    ''' </summary>
    Public Class AutoReportSettings
        Public Property Enabled As Boolean
        Public Property Batch As String
        Public Property Product As String
        Public Property Comment As String
        Public Property Path As String
        Public Property SendMail As Boolean
        Public Property MailAddresses As List(Of String)
    End Class

    Private _AutoReportSettings As AutoReportSettings

    ''' <summary>
    ''' Builds the report data in three steps: instrument info and one entry per point; the history
    ''' samples inside the run's time span; then the PDF itself, followed by optional opening and
    ''' mailing.
    ''' </summary>
    Private Sub CreatePDFReport(fileName As String, batch As String, product As String, comments As String, openAfter As Boolean, sendMail As Boolean, mailAddresses As List(Of String))
        Dim unit As Var.StrUnitDB = Var.StrMyUnitDB(Me.IniIndex)

        Dim data As New PDFAWThermReport.ReportData
        data.Name = unit.MyData.InstrumentName
        data.Serial = unit.MyData.SerialNumber
        data.Batch = If(batch.Trim(), "")
        data.Product = If(product.Trim(), "")
        data.Comment = If(comments.Trim(), "")
        ' Get first start and last end from points
        Dim minStart As DateTime = DateTime.MaxValue
        Dim maxEnd As DateTime = DateTime.MinValue
        For Each pt As AWThermPoint In Me.Points
            If (pt.Start < minStart) Then minStart = pt.Start
            If (pt.End > maxEnd) Then maxEnd = pt.End

            Dim item As New PDFAWThermReport.ReportEntry
            item.Start = pt.Start
            item.End = pt.End
            item.Duration = pt.Duration
            item.TempSetPoint = String.Format("{0}{1}", pt.TempSetpoint, unit.MyData.Probe(0).Value2Unit)
            item.GuardTime = pt.GuardTime.ToString
            item.AWMode = pt.AwMode
            item.AWModeString = If(pt.AwMode = AwThermAWMode.AWQ, Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "002010"), Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "002011"))
            item.HumiStabi = String.Format("{0}{1}", pt.MinHumiStability, String.Format("[{0}/min]", unit.MyData.Probe(0).Value1Unit))
            item.TempStabi = String.Format("{0}{1}", pt.MinTempStability, String.Format("[{0}/min]", unit.MyData.Probe(0).Value2Unit))
            item.HumiResult = String.Format("{0:0.0000}{1}", pt.AWResult, unit.MyData.Probe(0).Value1Unit)
            item.TempResult = String.Format("{0:0.00}{1}", pt.TempResult, unit.MyData.Probe(0).Value2Unit)
            data.Entries.Add(item)
        Next

        ' History timestamps in MyDatumZeit are compared as OLE automation dates (days as Double),
        ' so the span is converted the same way.
        Dim startOLE As Double = minStart.ToOADate
        Dim endOLE As Double = maxEnd.ToOADate
        For i As Integer = 0 To unit.MyDatumZeit.Count - 1
            Dim ole As Double = unit.MyDatumZeit(i)
            If (ole >= startOLE AndAlso ole <= endOLE) Then
                ' Humidity and temperature samples share index i with the timestamp, and both go
                ' through CheckHistoryFloat.
                Dim humi As New TimeSingle(DateTime.FromOADate(ole), Me.CheckHistoryFloat(unit.MyF1MW1(i)))
                Dim temp As New TimeSingle(DateTime.FromOADate(ole), Me.CheckHistoryFloat(unit.MyF1MW2(i)))
                data.HumiData.Add(humi)
                data.TempData.Add(temp)
            End If
            ' The loop stops at the first sample later than the span's end, so samples after it
            ' are not examined.
            If (ole > endOLE) Then
                Exit For
            End If
        Next

        Dim rd As New PDFAWThermReport(data)
        rd.CreateTo(fileName)
        If (openAfter) Then
            ' Opens the PDF with the program the system associates with that file type.
            Process.Start(fileName)
        End If

        ' Mail is sent only when requested and when at least one address is given.
        If (sendMail AndAlso mailAddresses IsNot Nothing AndAlso mailAddresses.Count > 0) Then
            Dim settings As Alarm.MailSettings = DirectCast(frmMain.GetMainRef, frmMain).Alarm.Settings.EmailSettings
            ' SMTP is used when enabled in the alarm mail settings; otherwise the MAPI branch
            ' below is used.
            If (settings.EnableSMTP) Then
                Using c As New Mail.SmtpClient()
                ' A server name such as "mailhost:587" gives Host mailhost and Port 587; without a
                ' colon, the client's default port is used.
                If (settings.ServerName.Contains(":")) Then
                    c.Host = settings.ServerName.Split(":"c)(0)
                    c.Port = CInt(settings.ServerName.Split(":"c)(1))
                Else
                    c.Host = settings.ServerName
                End If
                c.EnableSsl = settings.EnableSsl
                ' Timeout is in milliseconds, so each Send may wait 10 seconds.
                c.Timeout = 10000
                If (Not String.IsNullOrEmpty(settings.UserName)) Then
                    c.Credentials = New Net.NetworkCredential(settings.UserName, settings.DecPassword)
                End If
                For Each recip As String In mailAddresses
                    ' One message per recipient, each with its own attachment; Using disposes the
                    ' message and its attachment after sending.
                    Using mail As New Mail.MailMessage()
                        mail.From = New System.Net.Mail.MailAddress(settings.SenderAddress)
                        mail.Subject = IO.Path.GetFileNameWithoutExtension(fileName)
                        mail.To.Add(recip)
                        mail.Attachments.Add(New Mail.Attachment(fileName))
                        c.Send(mail)
                    End Using
                Next
                End Using
            Else
                ' The MAPI send is posted to the main form's UI thread with BeginInvoke and runs
                ' later, so its errors are caught and logged inside the lambda instead of reaching
                ' this method's caller.
                DirectCast(frmMain.GetMainRef, frmMain).BeginInvoke(New MethodInvoker(Sub()
                                                                                          Try
                                                                                              Dim rMAPI As New CSharpClasses.RoMapi
                                                                                              rMAPI.Logon(IntPtr.Zero)
                                                                                              For Each recip As String In mailAddresses
                                                                                                  rMAPI.AddRecip(recip, Nothing, False)
                                                                                              Next

                                                                                              rMAPI.Attach(fileName)

                                                                                              rMAPI.Send(IO.Path.GetFileNameWithoutExtension(fileName), "")
                                                                                              rMAPI.Logoff()
                                                                                          Catch ex As Exception
                                                                                              Var.Event_Logg(ex)
                                                                                          End Try
                                                                                      End Sub))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Single.MaxValue, Single.MinValue and either infinity become NaN, so the report receives NaN
    ''' for those samples instead of their raw values.
    ''' </summary>
    Private Function CheckHistoryFloat(value As Single) As Single
        If (value = Single.MaxValue) Then
            Return Single.NaN
        ElseIf (value = Single.MinValue) Then
            Return Single.NaN
        ElseIf (Single.IsInfinity(value)) Then
            Return Single.NaN
        Else
            Return value
        End If
    End Function

#End Region

End Class

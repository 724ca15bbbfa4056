' Prints one alarm record as a single page, and defines two small helper types used with alarms.
' PrintAlarm sets up a PrintDocument, stores the alarm and font in fields, and calls Print. Print
' raises PrintPage into pd_PrintAlarmPage, which reads those fields, so they must be set before
' Print and are released only after it returns. AlarmPairValue holds a low/high alert pair that
' can only narrow when combined. NewAlarmEventArgs carries an alarm type with an event.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Reflection


Public Class AlarmPrint
    ''' <summary>
    ''' Created for each print job in PrintAlarm and disposed in its Finally block; the page handler
    ''' needs it alive while Print runs.
    ''' </summary>
    Private PrintFont As Font
    ''' <summary>
    ''' Keeps the alarm being printed so the PrintPage handler, which receives only the event args,
    ''' can reach it.
    ''' </summary>
    Private m_currentAlarm As Alarm.AlarmFileEntry

    ''' <summary>
    ''' A null or empty printerName leaves the document on the default printer. Errors, including an
    ''' unknown printer, are logged and not passed to the caller.
    ''' </summary>
    Public Sub PrintAlarm(ByVal printerName As String, ByVal currentAlarm As Alarm.AlarmFileEntry)
        Dim pd As PrintDocument = Nothing
        Try
            pd = New PrintDocument()
            If (Not String.IsNullOrEmpty(printerName)) Then
                pd.PrinterSettings.PrinterName = printerName
            End If
            PrintFont = New Font("Arial", 10)
            ' Margins are in hundredths of an inch, so the left margin is one inch and the others
            ' half an inch.
            pd.DefaultPageSettings.Margins.Top = 50
            pd.DefaultPageSettings.Margins.Bottom = 50
            pd.DefaultPageSettings.Margins.Left = 100
            pd.DefaultPageSettings.Margins.Right = 50
            m_currentAlarm = currentAlarm

            AddHandler pd.PrintPage, AddressOf pd_PrintAlarmPage
            ' Print blocks until the page handler has run, which is why the font can be disposed
            ' in Finally right after.
            pd.Print()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        Finally
            If pd IsNot Nothing Then pd.Dispose()
            If PrintFont IsNot Nothing Then PrintFont.Dispose()
        End Try
    End Sub


    Private Sub pd_PrintAlarmPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim y As Single
        ' Each row is drawn at the top margin plus n line heights, so with line height h, row 5
        ' sits at top + 5h. Rows 3 and 11 are left empty as spacing.
        Dim x As Single = ev.MarginBounds.Left
        Dim top As Single = ev.MarginBounds.Top
        Dim s As String
        Try
            s = INI.ReadLanguageFile("[form.Alarm]", "000079")
            y = CType(top + (1 * PrintFont.GetHeight(ev.Graphics)), Single)
            ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)
            s = "-------------------------------------------------------------------------------"
            y = CType(top + (2 * PrintFont.GetHeight(ev.Graphics)), Single)
            ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)
            s = INI.ReadLanguageFile("[form.Alarm]", "000050") + ": " + m_currentAlarm.StartTime.ToString()
            y = CType(top + (4 * PrintFont.GetHeight(ev.Graphics)), Single)
            ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)
            ' The priority name is looked up under an offset key: 200 plus the level, HIGH (4) uses "$203".
            s = INI.ReadLanguageFile("[form.Alarm]", "000098") + ": " + uCtrlAlarmConfig.LNG("$" + Format(IIf(m_currentAlarm.Priority = Alarm.eAlarmLevel.HIGH, 203, CInt(m_currentAlarm.Priority) + 200), "000"))
            y = CType(top + (5 * PrintFont.GetHeight(ev.Graphics)), Single)
            ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)
            s = INI.ReadLanguageFile("[form.Alarm]", "000064") + ": " + m_currentAlarm.SchemaName
            y = CType(top + (6 * PrintFont.GetHeight(ev.Graphics)), Single)
            ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)
            s = m_currentAlarm.Text + " " + m_currentAlarm.Details
            y = CType(top + (7 * PrintFont.GetHeight(ev.Graphics)), Single)
            ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)
            s = INI.ReadLanguageFile("[form.Alarm]", "000054") + ": " + m_currentAlarm.DeviceDescription
            y = CType(top + (8 * PrintFont.GetHeight(ev.Graphics)), Single)
            ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)
            s = INI.ReadLanguageFile("[form.Alarm]", "000055") + ": " + m_currentAlarm.SerialNumber
            y = CType(top + (9 * PrintFont.GetHeight(ev.Graphics)), Single)
            ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)
            ' A negative device address hides the address row; row 10 then stays empty while the
            ' later rows keep their fixed positions.
            If m_currentAlarm.DeviceAddress >= 0 Then
                s = INI.ReadLanguageFile("[form.Alarm]", "000099") + ": " + CStr(m_currentAlarm.DeviceAddress)
                y = CType(top + (10 * PrintFont.GetHeight(ev.Graphics)), Single)
                ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)
            End If
            If m_currentAlarm.ProbeNumber >= 0 Then
                ' The stored probe number is zero-based and is printed one-based, so probe 0 shows
                ' as 1.
                s = INI.ReadLanguageFile("[form.Alarm]", "000100") + ": " + CStr(m_currentAlarm.ProbeNumber + 1)
                y = CType(top + (12 * PrintFont.GetHeight(ev.Graphics)), Single)
                ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)
                s = INI.ReadLanguageFile("[form.Alarm]", "000101") + ": " + m_currentAlarm.ProbeDescription
                y = CType(top + (13 * PrintFont.GetHeight(ev.Graphics)), Single)
                ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)
                s = INI.ReadLanguageFile("[form.Alarm]", "000102") + ": " + m_currentAlarm.ProbeSerialNumber
                y = CType(top + (14 * PrintFont.GetHeight(ev.Graphics)), Single)
                ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)
                s = INI.ReadLanguageFile("[form.Alarm]", "000103") + ": " + m_currentAlarm.MeasureValue
                y = CType(top + (15 * PrintFont.GetHeight(ev.Graphics)), Single)
                ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)

                ' A NaN limit means there is no limit to show, so that row is left out.
                If Not Single.IsNaN(m_currentAlarm.AlarmLimit) Then
                    s = INI.ReadLanguageFile("[form.Alarm]", "000104") + ": " + Format(m_currentAlarm.AlarmLimit, "0.00")
                    y = CType(top + (16 * PrintFont.GetHeight(ev.Graphics)), Single)
                    ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)
                End If
            End If
            s = INI.ReadLanguageFile("[form.Alarm]", "000080") + ": " + sMeName + " / "
            ' The licence ID is padded to two digits and the serial to eight, so ID 3 and serial
            ' 1234 print as "HW4:03 00001234".
            s = s + "HW4:" + Format(IniFile.StrLiscense.ByLiscenseID, "00") + " " + Format(IniFile.StrLiscense.lLiscenseSNR, "00000000") + " / "
            s = s + INI.ReadLanguageFile("[form.Alarm]", "000081") + ": " + FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly.Location).FileVersion + " / "
            s = s + INI.ReadLanguageFile("[form.Alarm]", "000082") + ": " + Now.ToString
            ' The footer is anchored to the bottom margin, one line height plus 10 units above it,
            ' whatever number of body rows were drawn.
            y = ev.MarginBounds.Bottom - PrintFont.GetHeight(ev.Graphics) - 10
            ev.Graphics.DrawString(s, PrintFont, Brushes.Black, x, y)

            ' Just abort after one page
            ev.HasMorePages = False
        Catch ex As Exception
            ' On a drawing error the page ends partly drawn and the error is only logged.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


End Class


''' <summary>
''' Low and high alert thresholds. Combining keeps the tighter value of each side, so the pair
''' shrinks toward the overlap of all ranges merged into it.
''' </summary>
Public Class AlarmPairValue
    Public LowAlert As Single = 0.0F
    Public HighAlert As Single = 0.0F

    Public Sub New()
    End Sub

    Public Sub New(ByVal lowAlertValue As Single, ByVal highAlertValue As Single)
        LowAlert = lowAlertValue
        HighAlert = highAlertValue
    End Sub

    ''' <summary>
    ''' Low takes the larger value and high the smaller, so (10, 50) combined with (20, 60) becomes
    ''' (20, 50). From the parameterless constructor both start at 0, so Combine(5, 40) yields (5,
    ''' 0).
    ''' </summary>
    Public Sub Combine(ByVal lowAlertValue As Single, ByVal highAlertValue As Single)
        LowAlert = System.Math.Max(LowAlert, lowAlertValue)
        HighAlert = System.Math.Min(HighAlert, highAlertValue)
    End Sub
    ''' <summary>
    ''' Passes the current high back in, and Min of a value with itself leaves it unchanged, so only
    ''' the low side can move.
    ''' </summary>
    Public Sub CombineLow(ByVal lowAlertValue As Single)
        Combine(lowAlertValue, Me.HighAlert)
    End Sub
    Public Sub CombineHigh(ByVal highAlertValue As Single)
        Combine(Me.LowAlert, highAlertValue)
    End Sub
    ''' <summary>
    ''' Uses exact Single equality, so values that differ only by rounding count as different.
    ''' </summary>
    Public Function HasSameLevels(ByVal lowAlertValue As Single, ByVal highAlertValue As Single) As Boolean
        Return Me.LowAlert = lowAlertValue AndAlso Me.HighAlert = highAlertValue
    End Function
End Class

''' <summary>
''' Event payload naming the type of a new alarm. The value can still be changed after construction
''' through the property.
''' </summary>
Public Class NewAlarmEventArgs
    Inherits EventArgs

    Private _AlarmType As Alarm.AlarmType
    Public Property AlarmType As Alarm.AlarmType
        Get
            Return _AlarmType
        End Get
        Set(ByVal value As Alarm.AlarmType)
            _AlarmType = value
        End Set
    End Property

    Public Sub New(ByVal type As Alarm.AlarmType)
        AlarmType = type
    End Sub
End Class

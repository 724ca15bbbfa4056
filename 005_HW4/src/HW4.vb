''' <summary>
''' Builds summary reports of logged values and combines them across files. SingleReport turns
''' either a log file object or a list-view tab page into one ValueData series per measured
''' quantity, with one time-stamped entry per data row, and computes statistics on each series.
''' DataReport collects these SingleReports. CreateMultiReport then groups their series by trimmed
''' value name into MultiReports, which are stored in a CombinedDataReport. CreateMultiReport should
''' be called only after Reports is filled, because an existing combined report is kept as it is.
''' </summary>
Public Class DataReport

    Public Sub New()
        ' Starts empty, so calling CreateMultiReport with no reports gives a CombinedDataReport
        ' with no entries.
        Me.Reports = New List(Of SingleReport)
    End Sub

    Public Property Reports As List(Of SingleReport)

    Public Property CombinedReport As CombinedDataReport

    ''' <summary>
    ''' Returns at once if a combined report already exists, so reports added to Reports
    ''' afterwards are left out until CombinedReport is set to Nothing.
    ''' </summary>
    Public Sub CreateMultiReport()
        If CombinedReport IsNot Nothing Then
            Exit Sub
        End If

        Me.CombinedReport = New CombinedDataReport

        'MultiReports
        Dim dictValueDataByName As New Dictionary(Of String, List(Of ValueData))
        Dim dictHeaderByValueData As New Dictionary(Of ValueData, String())
        ' The grouping key is the trimmed name, so "Temp [C]" and "Temp [C] " from different files
        ' fall into one group. Within a group, series keep the order of Reports.
        For Each singleRep In Me.Reports
            For Each valueData In singleRep.SummaryValueData
                'Build dictionary if not present 
                If Not dictValueDataByName.ContainsKey(valueData.ValueName.Trim) Then
                    dictValueDataByName.Add(valueData.ValueName.Trim, New List(Of ValueData))
                End If
                dictValueDataByName(valueData.ValueName.Trim).Add(valueData)

                'Header
                dictHeaderByValueData.Add(valueData, singleRep.HeaderLines)
            Next
        Next

        For Each valueName In dictValueDataByName.Keys
            Dim multiRep As New MultiReport()
            multiRep.ValueName = valueName
            multiRep.SummaryValueData = dictValueDataByName(valueName).ToArray
            'Add header
            multiRep.HeaderDict = dictHeaderByValueData
            multiRep.CalculateStatistics()

            Me.CombinedReport.Reports.Add(multiRep)
        Next
    End Sub
End Class

Public Class SingleReport
    Public Property FileName As String
    Public Property HeaderLines() As String()
    Public Property Labels As List(Of frmViewData2.LogFile.LabelInfo)
    Public Property SummaryValueData As ValueData()


    ''' <summary>
    ''' Makes one ValueData per unit info. Each log data row then adds one time-stamped value to
    ''' every series, and statistics are computed last, once the series are complete.
    ''' </summary>
    Public Shared Function CreateFromLogFile(lf As frmViewData2.LogFile) As SingleReport

        Dim rep As New SingleReport()
        rep.FileName = lf.FileName
        ' Empty entries are removed, so blank header lines do not appear in HeaderLines.
        rep.HeaderLines = lf.Header.FullString.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)

        rep.Labels = lf.Labels

        'SummaryValueData
        ReDim rep.SummaryValueData(lf.UnitInfos.Count - 1)
        For i = 0 To rep.SummaryValueData.Length - 1
            rep.SummaryValueData(i) = New ValueData()
            Dim vName = lf.UnitInfos(i).Name
            If Not String.IsNullOrEmpty(lf.UnitInfos(i).Unit) Then
                ' For example, the name "Pressure" with the unit "bar" becomes "Pressure [bar]".
                ' An empty or missing unit leaves the name unchanged.
                vName = String.Format("{0} [{1}]", vName, lf.UnitInfos(i).Unit)
            End If
            rep.SummaryValueData(i).ValueName = vName

            ' Element 0 of the highest-priority alarm is taken as the low limit and element 1
            ' as the high limit.
            rep.SummaryValueData(i).AlarmLow = lf.UnitInfos(i).Alarms.GetHighestPriorityAlarm()(0)
            rep.SummaryValueData(i).AlarmHigh = lf.UnitInfos(i).Alarms.GetHighestPriorityAlarm()(1)
        Next

        For iData = 0 To lf.Data.Count - 1
            Dim tData = lf.Data(iData).TimeStamp
            For iUnitInfo = 0 To lf.UnitInfos.Count - 1
                ' Value index iUnitInfo in each row is taken to belong to the unit info with the
                ' same index.
                rep.SummaryValueData(iUnitInfo).Data.Add(New TimeSingle(tData, lf.Data(iData).Values(iUnitInfo)))
            Next
        Next

        For Each vData In rep.SummaryValueData
            vData.CalculateStatistics()
        Next

        Return rep
    End Function

    ''' <summary>
    ''' Reads the list view from control 0 and the header from the text box at control 2. In the
    ''' list view, sub-items 1 and 2 hold the date and time, and the value columns start at column
    ''' 3.
    ''' </summary>
    Public Shared Function CreateFromViewDataTabPage(tp As TabPage) As SingleReport
        Dim m_lstVals = CType(tp.Controls(0), ListView)
        Dim m_CultureInfo = System.Globalization.CultureInfo.CurrentCulture

        Dim bContinue As Boolean = True
        'Parse Date
        Do
            bContinue = True
            Dim dTest As Date = Date.Now
            For i = 0 To m_lstVals.Items.Count - 1
                If Not DateTime.TryParse(String.Format("{0} {1}", m_lstVals.Items(i).SubItems(1).Text, m_lstVals.Items(i).SubItems(2).Text), m_CultureInfo, System.Globalization.DateTimeStyles.None, dTest) Then
                    'Try with invariant info
                    If m_CultureInfo.Equals(Globalization.CultureInfo.CurrentCulture) Then
                        m_CultureInfo = Globalization.CultureInfo.InvariantCulture
                        bContinue = False
                        Exit For
                    Else
                        'use generated time stamps
                        m_CultureInfo = Nothing
                        bContinue = True
                        Exit For
                    End If
                End If
            Next
        Loop Until bContinue

        Dim rep As New SingleReport()
        rep.FileName = tp.Text
        rep.HeaderLines = CType(tp.Controls(2), TextBox).Lines

        'SummaryValueData
        ReDim rep.SummaryValueData(m_lstVals.Columns.Count - 4)
        For i = 0 To rep.SummaryValueData.Length - 1
            rep.SummaryValueData(i) = New ValueData()
            rep.SummaryValueData(i).ValueName = m_lstVals.Columns(i + 3).Text
        Next

        ' Makes a writable copy with "." as the decimal separator, which leaves the current
        ' culture's own format unchanged.
        Dim numInfoDef = Globalization.CultureInfo.CurrentCulture.NumberFormat.Clone()
        numInfoDef.NumberDecimalSeparator = "."

        For iData = 0 To m_lstVals.Items.Count - 1
            Dim dt = String.Format("{0} {1}", m_lstVals.Items(iData).SubItems(1).Text, m_lstVals.Items(iData).SubItems(2).Text)
            ' Row 5, for example, gets 2000-01-01 00:00:05.
            Dim tData = New DateTime(2000, 1, 1).AddSeconds(iData)
            If m_CultureInfo IsNot Nothing Then
                tData = Date.Parse(dt, m_CultureInfo, Globalization.DateTimeStyles.None)
            End If

            For iVal = 0 To rep.SummaryValueData.Length - 1
                Dim val As Single = Single.NaN
                ' A comma followed by a space is turned into a decimal point. Text that cannot
                ' be parsed is stored as NaN.
                If Not Single.TryParse(m_lstVals.Items(iData).SubItems(iVal + 3).Text.Replace(", ", ".").Trim, Globalization.NumberStyles.Any, numInfoDef, val) Then
                    val = Single.NaN
                End If
                ' Each row adds exactly one entry to every series, NaN included, so each series
                ' has as many entries as the list has items.
                rep.SummaryValueData(iVal).Data.Add(New TimeSingle(tData, val))
            Next
        Next
        For Each vData In rep.SummaryValueData
            vData.CalculateStatistics()
        Next
        Return rep

    End Function
End Class

''' <summary>
''' Holds the MultiReports built by DataReport.CreateMultiReport. The constructor creates the list
''' empty, so Reports is never Nothing after construction unless it is reassigned.
''' </summary>
Public Class CombinedDataReport
    Public Sub New()
        Reports = New List(Of MultiReport)
    End Sub

    Public Property Reports As List(Of MultiReport)
End Class

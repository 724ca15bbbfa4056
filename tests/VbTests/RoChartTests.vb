Imports System.Drawing
Imports RoChart

' RoChart (004) as 005 joins it: created with a chart style and texts, settings applied, graphs
' added with AddGraph, then ZoomInit / ZoomArea / ZoomBack / ZoomNext.
Public Class RoChartTests

    Private Shared ReadOnly Start As DateTime = New DateTime(2024, 1, 15, 10, 0, 0)

    ''' <summary>
    ''' Builds a style with 24 graph entries that alternate blue and red, so the first graph added
    ''' draws blue and the second red, which the pixel count in the first test relies on. It also
    ''' sets zoom factor 2, scroll factor 0.5 and whether data reduction thins the full view.
    ''' </summary>
    Private Shared Function ChartStyle(ByVal dataReduction As Boolean) As RoChart.RoChart.tsChartStyle
        Dim s As New RoChart.RoChart.tsChartStyle
        s.GraphStyle = New RoChart.RoChart.GraphStyle(23) {}
        Dim colors() As Color = {Color.Blue, Color.Red}
        For i As Integer = 0 To 23
            ' Even indices take blue and odd ones red: graph 0 is blue, graph 1 is red.
            s.GraphStyle(i).Color = colors(i Mod 2)
            s.GraphStyle(i).Thickness = 2
        Next
        s.ChartBackgroundColor = Color.White
        s.PlotAreaBackgroundColor = Color.White
        s.GridColor = Color.LightGray
        s.ZoomFactor = 2
        s.ScrollFactor = 0.5F
        s.DataReduction = dataReduction
        Return s
    End Function

    ''' <summary>
    ''' Creates a chart in log-file mode with the given style and empty texts, then applies the same
    ''' style again through UpdateChartSettings, as the program does after creation.
    ''' </summary>
    Private Shared Function NewChart(ByVal dataReduction As Boolean) As RoChart.RoChart
        Dim style As RoChart.RoChart.tsChartStyle = ChartStyle(dataReduction)
        Dim chart As New RoChart.RoChart(RoChart.RoChart.eWorkingMode.LogFileMode, style, New RoChart.RoChart.tsChartText)
        ' The size matches the 500 x 300 bitmap that DrawToBitmap fills later, so the whole plot
        ' lands in it.
        chart.Size = New Size(500, 300)
        chart.UpdateChartSettings(style)
        Return chart
    End Function

    ''' <summary>Minutes from Start, as OLE Automation dates like the logger data.</summary>
    Private Shared Function Times(ByVal count As Integer) As Double()
        ' An upper bound of count - 1 gives exactly count elements.
        Dim x(count - 1) As Double
        For i As Integer = 0 To count - 1
            ' OLE dates count days, so consecutive points are 1/1440 apart.
            x(i) = Start.AddMinutes(i).ToOADate()
        Next
        Return x
    End Function

    ''' <summary>
    ''' A sine of amplitude 10 around the offset with a period of about 126 points. For 180 points
    ''' with offset 50 it runs from 50 up to about 60 near i = 31 and down to about 40 near i = 94.
    ''' </summary>
    Private Shared Function Values(ByVal count As Integer, ByVal offset As Single) As Single()
        Dim y(count - 1) As Single
        For i As Integer = 0 To count - 1
            ' For example, i = 31 gives sin(1.55), about 0.9998, so offset + 10.
            y(i) = offset + CSng(10 * Math.Sin(i / 20.0))
        Next
        Return y
    End Function

    ''' <summary>
    ''' Y axis 0 and visible; the chart builds the series label from the name and unit, as in
    ''' "Humidity [%rh]".
    ''' </summary>
    Private Shared Function Graph(ByVal name As String, ByVal unit As String) As GraphSettings
        Return New GraphSettings With {.YAxis = 0, .Name = name, .Unit = unit, .VisibleState = GraphSettings.eVisibleState.Visible}
    End Function

    ''' <summary>
    ''' Compares full ARGB values, so only exact, fully matching colours count; anti-aliased edge
    ''' pixels are left out.
    ''' </summary>
    Private Shared Function CountPixels(ByVal bmp As Bitmap, ByVal c As Color) As Integer
        Dim n As Integer = 0
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                If bmp.GetPixel(x, y).ToArgb() = c.ToArgb() Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Public Sub AddGraph_ShowsTheSeriesWithTheirValues()
        Using chart As RoChart.RoChart = NewChart(False)
            Dim x() As Double = Times(180)
            Dim humi() As Single = Values(180, 50)
            Dim temp() As Single = Values(180, 20)
            ' AddGraph returns True when the series was taken.
            Assert.True(chart.AddGraph(Graph("Humidity", "%rh"), x, humi))
            Assert.True(chart.AddGraph(Graph("Temperature", "°C"), x, temp))
            ' ZoomInit sets the default view, so the axis ranges below are only read after it.
            chart.ZoomInit()

            ' With data reduction off, each series holds all 180 points unchanged.
            Dim list = chart.ChartGroups.Group0.ChartData.SeriesList
            Assert.Equal(2, chart.SeriesCount)
            Assert.Equal("Humidity [%rh]", list(0).Label)
            Assert.Equal(180, list(1).Length)
            For i As Integer = 0 To 179
                Assert.Equal(x(i), list(0).X(i))
                Assert.Equal(CDbl(humi(i)), list(0).Y(i))
                Assert.Equal(CDbl(temp(i)), list(1).Y(i))
            Next
            ' The default view spans all data, with the Y axis padded around both series.
            Assert.Equal(x(0), chart.ChartArea.AxisX.Min)
            Assert.Equal(x(179), chart.ChartArea.AxisX.Max)
            ' Temperature bottoms out near 10 and humidity peaks near 60, so the Y axis must reach
            ' beyond both.
            Assert.True(chart.ChartArea.AxisY.Min < temp.Min() AndAlso chart.ChartArea.AxisY.Max > humi.Max())

            ' Both lines reach the screen in their style colours.
            Using bmp As New Bitmap(500, 300)
                chart.DrawToBitmap(bmp, New Rectangle(0, 0, 500, 300))
                ' More than 100 exact-colour pixels shows that each line was actually drawn, not
                ' just a legend mark.
                Assert.True(CountPixels(bmp, Color.Blue) > 100)
                Assert.True(CountPixels(bmp, Color.Red) > 100)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ZoomArea_ThenZoomBack_ReturnsToThePreviousRange_AndZoomNextRedoes()
        Using chart As RoChart.RoChart = NewChart(False)
            Dim x() As Double = Times(180)
            chart.AddGraph(Graph("Humidity", "%rh"), x, Values(180, 50))
            chart.ZoomInit()
            Dim xMin As Double = chart.ChartArea.AxisX.Min, xMax As Double = chart.ChartArea.AxisX.Max
            Dim yMin As Double = chart.ChartArea.AxisY.Min, yMax As Double = chart.ChartArea.AxisY.Max
            Dim sources As New List(Of RoChart.RoChart.eZoomSource)
            ' Records the source of each Zoomed event so that their order can be checked at the
            ' end.
            AddHandler chart.Zoomed, Sub(s, e) sources.Add(e.Source)
            Assert.False(chart.IsZoomed)

            chart.ZoomArea(RoChart.RoChart.eZoomArea.Hour)
            ' Hour zoom starts at the first data point and spans one hour; compared to 9 decimal
            ' places because of OLE date rounding.
            Assert.Equal(Start.ToOADate(), chart.ChartArea.AxisX.Min, 9)
            Assert.Equal(Start.AddHours(1).ToOADate(), chart.ChartArea.AxisX.Max, 9)
            Assert.True(chart.IsZoomed)
            Assert.Equal(1, chart.PreviousViewCount)

            chart.ZoomBack()
            Assert.Equal(xMin, chart.ChartArea.AxisX.Min)
            Assert.Equal(xMax, chart.ChartArea.AxisX.Max)
            ' The Y range is restored only to 4 decimal places, while the X range must match
            ' exactly.
            Assert.Equal(yMin, chart.ChartArea.AxisY.Min, 4)
            Assert.Equal(yMax, chart.ChartArea.AxisY.Max, 4)
            Assert.Equal(0, chart.PreviousViewCount)
            ' Going back moves the hour view onto the redo stack.
            Assert.Equal(1, chart.NextViewCount)

            chart.ZoomNext()
            Assert.Equal(Start.AddHours(1).ToOADate(), chart.ChartArea.AxisX.Max, 9)
            ' Each of the three zoom calls raised exactly one event, in call order.
            Assert.Equal(New RoChart.RoChart.eZoomSource() {RoChart.RoChart.eZoomSource.ZoomArea, RoChart.RoChart.eZoomSource.ZoomBack, RoChart.RoChart.eZoomSource.ZoomNext}, sources.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub DataReduction_ThinsTheFullView_AndZoomRefillsFromTheOriginalData()
        Using chart As RoChart.RoChart = NewChart(True)
            Dim x() As Double = Times(5000)
            chart.AddGraph(Graph("Humidity", "%rh"), x, Values(5000, 50))
            chart.ZoomInit()
            ' The series object is taken once, before the zoom; the later asserts show that
            ' zooming refills this same object.
            Dim series = chart.ChartGroups.Group0.ChartData.SeriesList(0)
            ' 5000 points in view give a step of 5: 1000 points plus the last one.
            Assert.Equal(1001, series.Length)
            Assert.Equal(x(0), series.X(0))
            Assert.Equal(x(4999), series.X(series.Length - 1))

            ' One hour holds 61 original points, fewer than 1000, so they come back unthinned.
            chart.ZoomArea(RoChart.RoChart.eZoomArea.Hour)
            Assert.Equal(x(0), series.X(0))
            Assert.Equal(x(1), series.X(1))
            Assert.Equal(x(60), series.X(60))
        End Using
    End Sub

    <Fact>
    Public Sub AddGraph_RejectsAThirdAxisAndEmptyData()
        Using chart As RoChart.RoChart = NewChart(False)
            Dim errors As New List(Of String)
            ' Collects the message of each RoChartException event; the stack-trace argument is
            ' ignored.
            AddHandler chart.RoChartException, Sub(m, st) errors.Add(m)
            Dim bad As GraphSettings = Graph("Humidity", "%rh")
            bad.YAxis = 2
            ' A Y axis of 2 is refused quietly, with no exception event and no series added.
            Assert.False(chart.AddGraph(bad, Times(10), Values(10, 50)))
            Assert.Equal(0, chart.SeriesCount)
            Assert.Empty(errors)

            Assert.False(chart.AddGraph(Graph("Humidity", "%rh"), New Double() {}, New Single() {}))
            ' Empty arrays are refused with exactly one exception event.
            Assert.Single(errors)
        End Using
    End Sub

    <Fact>
    Public Sub Roller_ShowsTheValueUnderItAndLeavesNoLabelsWhenSwitchedOff()
        Using chart As RoChart.RoChart = NewChart(False)
            Dim x() As Double = Times(180)
            Dim humi() As Single = Values(180, 50)
            chart.AddGraph(Graph("Humidity", "%rh"), x, humi)
            chart.AddGraph(Graph("Temperature", "°C"), x, Values(180, 20))
            chart.ZoomInit()
            Dim moved As New List(Of Double)
            ' Collects the X position of each RollerMoved event.
            AddHandler chart.RollerMoved, Sub(s, e) moved.Add(e.XPos)

            ' Switching to the roller places it and raises RollerMoved once.
            chart.Util = RoChart.RoChart.eUtil.Roller
            ' Placed mid plot on a data point: one date label plus one label per series.
            Dim pos As Double = chart.GetRollerPos()
            ' Rounds the roller's distance from the first point to the nearest whole point index
            ' k.
            Dim k As Integer = CInt((pos - x(0)) / (x(1) - x(0)))
            Assert.Equal(x(k), pos, 9)
            Assert.Equal(New Double() {pos}, moved.ToArray())
            Assert.Equal(3, chart.ChartLabels.LabelsCollection.Count)
            ' The date label uses the general "G" format of the current culture.
            Assert.Equal(Format(DateTime.FromOADate(x(k)), "G"), chart.ChartLabels(0).Text)
            ' Labels 1 and 2 may come in either order, so the humidity label is picked by its
            ' series index.
            Dim humiLabel = Enumerable.Range(1, 2).Select(Function(i) chart.ChartLabels(i)).Single(Function(l) l.AttachMethodData.SeriesIndex = 0)
            ' The value is formatted with two decimals and the unit follows with no space.
            Assert.Equal(Format(humi(k), "0.00") & "%rh", humiLabel.Text)

            chart.Util = RoChart.RoChart.eUtil.Selector
            ' Leaving roller mode removes every label.
            Assert.Equal(0, chart.ChartLabels.LabelsCollection.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Roller_OnASeriesWithAGap_ShowsThePointBeforeIt()
        Using chart As RoChart.RoChart = NewChart(False)
            ' The first series spans minutes 0 to 99, which sets the plot's X range.
            chart.AddGraph(Graph("Humidity", "%rh"), Times(100), Values(100, 50))
            ' One point at the start, then ten after a gap of 90 minutes.
            Dim x() As Double = Times(100).Skip(89).ToArray()
            ' Moving the first point back to minute 0 leaves a gap from minute 0 to minute 89.
            x(0) = Start.ToOADate()
            Dim y() As Single = Enumerable.Repeat(30.0F, 11).ToArray()
            y(0) = 20.0F
            chart.AddGraph(Graph("Temperature", "°C"), x, y)
            chart.ZoomInit()

            ' The roller lands mid plot, inside the gap, so the temperature shown is the
            ' point before it.
            chart.Util = RoChart.RoChart.eUtil.Roller
            ' Mid plot is about minute 49.5, between x(0) at minute 0 and x(1) at minute 89.
            Assert.InRange(chart.GetRollerPos(), x(0), x(1))
            Dim tempLabel = Enumerable.Range(1, 2).Select(Function(i) chart.ChartLabels(i)).Single(Function(l) l.AttachMethodData.SeriesIndex = 1)
            ' 20.00 is the value of the point before the gap; every point after it holds 30.
            Assert.Equal(Format(20.0F, "0.00") & "°C", tempLabel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ReadLabels_RestoresTheLabelsSavedWithTheData()
        Using chart As RoChart.RoChart = NewChart(False)
            Dim x() As Double = Times(180)
            chart.AddGraph(Graph("Humidity", "%rh"), x, Values(180, 50))
            Dim at As DateTime = Start.AddMinutes(30)
            ' The layout frmViewData writes after the data: one record per label, then the notes.
            Dim lines() As String = {"[#D]", "1;2", "[#L][Labels]", "Index=0", "Orientation=1", "Text=Peak",
                                     "XPos=" & Format(at, ""), "YPos=55.000", "", "[#N]Notes", "none"}
            ' ReadLabels finds the label section among the data and notes lines and rebuilds one
            ' label per record.
            chart.ReadLabels(lines)

            Assert.Equal(1, chart.ChartLabels.LabelsCollection.Count)
            Dim lbl = chart.ChartLabels(0)
            Assert.Equal("Peak", lbl.Text)
            Assert.Equal(C1.Win.C1Chart.AttachMethodEnum.DataCoordinate, lbl.AttachMethod)
            Assert.Equal(C1.Win.C1Chart.LabelCompassEnum.NorthEast, lbl.Compass)
            Assert.Equal(0, lbl.AttachMethodData.SeriesIndex)
            ' The X position read back as text is compared only to 6 decimal places.
            Assert.Equal(at.ToOADate(), lbl.AttachMethodData.X, 6)
            Assert.Equal(55.0, lbl.AttachMethodData.Y)
            Assert.True(lbl.Connected AndAlso lbl.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AlarmZones_AreBuiltFromTheSettings_AndTheDefaultViewTakesInTheirLimits()
        Using chart As RoChart.RoChart = NewChart(False)
            chart.AddGraph(Graph("Humidity", "%rh"), Times(180), Values(180, 50))
            ' Only the high-priority high zone is enabled, with its limit at 80.
            chart.AlarmZoneSettings.AlarmZonesEnabled = True
            chart.AlarmZoneSettings.HighPrioColor = Color.Red
            chart.AlarmZoneSettings.HighPrioHighZoneEnabled = True
            chart.AlarmZoneSettings.HighPrioHighZoneLimit = 80
            ' The zones are built before ZoomInit, so the default view already takes the limit
            ' into account.
            chart.ShowAlarmZone()
            chart.ZoomInit()

            Dim zones = chart.ChartArea.PlotArea.AlarmZones
            ' Six zones are always created; the settings decide which of them are visible.
            Assert.Equal(6, zones.Count)
            Dim shown = Enumerable.Range(0, zones.Count).Select(Function(i) zones(i)).Where(Function(z) z.Visible).ToList()
            Assert.Single(shown)
            Assert.Equal("HighPrioAlertZoneHigh", shown(0).Name)
            ' The zone starts at the configured limit.
            Assert.Equal(80.0, shown(0).LowerExtent)
            ' Data reach 60; the limit 80 is taken in with 5 % of the widened span above it.
            Assert.True(chart.ChartArea.AxisY.Max > 80)
            ' The humidity data dip to about 40, so the padded minimum lies below that.
            Assert.True(chart.ChartArea.AxisY.Min < 40)
        End Using
    End Sub

End Class

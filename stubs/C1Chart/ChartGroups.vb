' Stand-in for the commercial chart control that the project imports as C1.Win.C1Chart (not to be
' had here): the two chart groups (group 0 drawn against the left Y axis, group 1 against the
' right one), their data series and the conversions between pixels and data values.

Namespace C1.Win.C1Chart

    ''' <summary>
    ''' Keeps exactly two chart groups, each made once by the collection and each with its own
    ''' series list and Hole value; group 0 maps onto AxisY and group 1 onto AxisY2. A series
    ''' reaches the chart only after ChartDataSeriesCollection.Add sets its Owner, and until then
    ''' its setters and CopyDataIn change nothing beyond the series itself. CopyDataIn stores each
    ''' element as a Double, with dates as OLE Automation dates and Nothing as NaN. A point whose X
    ''' or Y is NaN or equal to its group's Hole is left out of MinX through MaxY and out of the hit
    ''' test. CoordToDataCoord maps pixels linearly across the plot rectangle, with Y growing upward
    ''' from its bottom edge.
    ''' </summary>
    Public Class ChartGroups
        Private ReadOnly _Collection As ChartGroupsCollection

        Friend Sub New(ByVal owner As C1Chart)
            _Collection = New ChartGroupsCollection(owner)
        End Sub

        Public ReadOnly Property Group0() As ChartGroup
            Get
                Return _Collection(0)
            End Get
        End Property

        Public ReadOnly Property Group1() As ChartGroup
            Get
                Return _Collection(1)
            End Get
        End Property

        Public ReadOnly Property ChartGroupsCollection() As ChartGroupsCollection
            Get
                Return _Collection
            End Get
        End Property
    End Class

    Public Class ChartGroupsCollection
        Private ReadOnly _Groups() As ChartGroup

        Friend Sub New(ByVal owner As C1Chart)
            _Groups = New ChartGroup() {New ChartGroup(owner, 0), New ChartGroup(owner, 1)}
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As ChartGroup
            Get
                Return _Groups(index)
            End Get
        End Property
    End Class

    Public Class ChartGroup
        Private ReadOnly _Owner As C1Chart
        Private ReadOnly _Index As Integer
        Private ReadOnly _ChartData As ChartData
        Private _ChartType As Chart2DTypeEnum = Chart2DTypeEnum.XYPlot
        Private _Stacked As Boolean

        Friend Sub New(ByVal owner As C1Chart, ByVal index As Integer)
            _Owner = owner
            _Index = index
            _ChartData = New ChartData(owner)
        End Sub

        Public ReadOnly Property ChartData() As ChartData
            Get
                Return _ChartData
            End Get
        End Property

        Public Property ChartType() As Chart2DTypeEnum
            Get
                Return _ChartType
            End Get
            Set(ByVal Value As Chart2DTypeEnum)
                _ChartType = Value
            End Set
        End Property

        ''' <summary>Kept as set; the stand-in draws every series on its own values.</summary>
        Public Property Stacked() As Boolean
            Get
                Return _Stacked
            End Get
            Set(ByVal Value As Boolean)
                _Stacked = Value
            End Set
        End Property

        ''' <summary>The Y axis this group is drawn against.</summary>
        Friend ReadOnly Property YAxis() As Axis
            Get
                If _Index = 0 Then Return _Owner.ChartArea.AxisY
                Return _Owner.ChartArea.AxisY2
            End Get
        End Property

        ''' <summary>
        ''' Converts a pixel position of the control to data values on the X axis and on this
        ''' group's Y axis. A group without series has no Y scale of its own: dataY is then
        ''' positive infinity. False when the plot area has no size.
        ''' </summary>
        Public Function CoordToDataCoord(ByVal x As Integer, ByVal y As Integer, ByRef dataX As Double, ByRef dataY As Double) As Boolean
            Dim plot As Rectangle = _Owner.PlotRectangle()
            If plot.Width <= 0 OrElse plot.Height <= 0 Then Return False
            Dim ax As Axis = _Owner.ChartArea.AxisX
            dataX = ax.Min + (x - plot.Left) / plot.Width * (ax.Max - ax.Min)
            If _ChartData.SeriesList.Count = 0 Then
                dataY = Double.PositiveInfinity
            Else
                Dim ay As Axis = YAxis
                dataY = ay.Min + (plot.Bottom - y) / plot.Height * (ay.Max - ay.Min)
            End If
            Return True
        End Function

        ''' <summary>
        ''' Finds the shown series point nearest to a pixel position: in each series the point
        ''' nearest in X, then the one with the smallest vertical distance in pixels. False when no
        ''' shown series has a drawable point.
        ''' </summary>
        Public Function CoordToDataIndex(ByVal x As Integer, ByVal y As Integer, ByVal focus As CoordinateFocusEnum, _
                                         ByRef seriesIndex As Integer, ByRef pointIndex As Integer, ByRef distance As Integer) As Boolean
            ' The focus argument is never read here. This stub always takes, in each shown series,
            ' the point nearest in X and then the smallest vertical pixel distance, unlike
            ' C1Chart, where focus chooses whether the X coordinate, the Y coordinate or both
            ' count toward the distance.
            Dim found As Boolean = False
            Dim best As Double = Double.MaxValue
            Dim plot As Rectangle = _Owner.PlotRectangle()
            Dim rx As C1Chart.ValueRange = C1Chart.Range(_Owner.ChartArea.AxisX)
            Dim ry As C1Chart.ValueRange = C1Chart.Range(YAxis)
            For s As Integer = 0 To _ChartData.SeriesList.Count - 1
                Dim series As ChartDataSeries = _ChartData.SeriesList(s)
                If series.Display <> SeriesDisplayEnum.Show Then Continue For
                Dim nearestX As Double = Double.MaxValue
                Dim nearestY As Double = 0
                Dim nearestPoint As Integer = -1
                For p As Integer = 0 To series.Length - 1
                    If Not _ChartData.IsPoint(series.X(p), series.Y(p)) Then Continue For
                    Dim px As PointF = C1Chart.ToPixel(plot, series.X(p), series.Y(p), rx, ry)
                    If Math.Abs(px.X - x) < nearestX Then
                        nearestX = Math.Abs(px.X - x)
                        nearestY = Math.Abs(px.Y - y)
                        nearestPoint = p
                    End If
                Next
                If nearestPoint >= 0 AndAlso nearestY < best Then
                    best = nearestY
                    seriesIndex = s
                    pointIndex = nearestPoint
                    found = True
                End If
            Next
            If found Then distance = CInt(Math.Min(best, Integer.MaxValue))
            Return found
        End Function
    End Class

    Public Class ChartData
        Private ReadOnly _Owner As C1Chart
        Private ReadOnly _SeriesList As ChartDataSeriesCollection
        Private _Hole As Double = Double.MaxValue

        Friend Sub New(ByVal owner As C1Chart)
            _Owner = owner
            _SeriesList = New ChartDataSeriesCollection(owner)
        End Sub

        Public ReadOnly Property SeriesList() As ChartDataSeriesCollection
            Get
                Return _SeriesList
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ChartDataSeries
            Get
                Return _SeriesList(index)
            End Get
        End Property

        ''' <summary>A value equal to Hole marks a missing point: the line breaks there.</summary>
        Public Property Hole() As Double
            Get
                Return _Hole
            End Get
            Set(ByVal Value As Double)
                _Hole = Value
                _Owner.Changed()
            End Set
        End Property

        Friend Function IsPoint(ByVal x As Double, ByVal y As Double) As Boolean
            Return Not (Double.IsNaN(x) OrElse Double.IsNaN(y) OrElse x = _Hole OrElse y = _Hole)
        End Function
    End Class

    Public Class ChartDataSeriesCollection
        Implements IEnumerable(Of ChartDataSeries)

        Private ReadOnly _Owner As C1Chart
        Private ReadOnly _List As New List(Of ChartDataSeries)

        Friend Sub New(ByVal owner As C1Chart)
            _Owner = owner
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return _List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ChartDataSeries
            Get
                Return _List(index)
            End Get
        End Property

        Public Sub Add(ByVal series As ChartDataSeries)
            series.Owner = _Owner
            _List.Add(series)
            _Owner.Changed()
        End Sub

        Public Sub Clear()
            _List.Clear()
            _Owner.Changed()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ChartDataSeries) Implements IEnumerable(Of ChartDataSeries).GetEnumerator
            Return _List.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _List.GetEnumerator()
        End Function
    End Class

    ''' <summary>One line of the chart: X and Y values with line style, legend text and display
    ''' state.</summary>
    Public Class ChartDataSeries
        Private _Owner As C1Chart
        Private ReadOnly _X As ChartDataArray
        Private ReadOnly _Y As ChartDataArray
        Private ReadOnly _LineStyle As SeriesLineStyle
        Private ReadOnly _SymbolStyle As New SymbolStyle
        Private _Label As String = ""
        Private _LegendEntry As Boolean = True
        Private _Display As SeriesDisplayEnum = SeriesDisplayEnum.Show
        Private _FitType As FitTypeEnum = FitTypeEnum.Line

        Public Sub New()
            _X = New ChartDataArray(Me)
            _Y = New ChartDataArray(Me)
            _LineStyle = New SeriesLineStyle(Me)
        End Sub

        ''' <summary>The chart the series was added to; Nothing before.</summary>
        Friend Property Owner() As C1Chart
            Get
                Return _Owner
            End Get
            Set(ByVal Value As C1Chart)
                _Owner = Value
            End Set
        End Property

        Friend Sub Changed()
            If _Owner IsNot Nothing Then _Owner.Changed()
        End Sub

        Public ReadOnly Property X() As ChartDataArray
            Get
                Return _X
            End Get
        End Property

        Public ReadOnly Property Y() As ChartDataArray
            Get
                Return _Y
            End Get
        End Property

        ''' <summary>Number of points: pairs of X and Y values.</summary>
        Public ReadOnly Property Length() As Integer
            Get
                Return Math.Min(_X.Length, _Y.Length)
            End Get
        End Property

        Public ReadOnly Property LineStyle() As SeriesLineStyle
            Get
                Return _LineStyle
            End Get
        End Property

        Public ReadOnly Property SymbolStyle() As SymbolStyle
            Get
                Return _SymbolStyle
            End Get
        End Property

        Public Property Label() As String
            Get
                Return _Label
            End Get
            Set(ByVal Value As String)
                _Label = Value
                Changed()
            End Set
        End Property

        Public Property LegendEntry() As Boolean
            Get
                Return _LegendEntry
            End Get
            Set(ByVal Value As Boolean)
                _LegendEntry = Value
                Changed()
            End Set
        End Property

        Public Property Display() As SeriesDisplayEnum
            Get
                Return _Display
            End Get
            Set(ByVal Value As SeriesDisplayEnum)
                _Display = Value
                Changed()
            End Set
        End Property

        Public Property FitType() As FitTypeEnum
            Get
                Return _FitType
            End Get
            Set(ByVal Value As FitTypeEnum)
                _FitType = Value
            End Set
        End Property

        Public ReadOnly Property MinX() As Double
            Get
                Return Extreme(True, True)
            End Get
        End Property

        Public ReadOnly Property MaxX() As Double
            Get
                Return Extreme(True, False)
            End Get
        End Property

        Public ReadOnly Property MinY() As Double
            Get
                Return Extreme(False, True)
            End Get
        End Property

        Public ReadOnly Property MaxY() As Double
            Get
                Return Extreme(False, False)
            End Get
        End Property

        ''' <summary>True when the point is no hole of the group the series belongs to.</summary>
        Friend Function IsPoint(ByVal index As Integer) As Boolean
            Dim xv As Double = _X(index)
            Dim yv As Double = _Y(index)
            If Double.IsNaN(xv) OrElse Double.IsNaN(yv) Then Return False
            If _Owner Is Nothing Then Return True
            For g As Integer = 0 To 1
                Dim data As ChartData = _Owner.ChartGroups.ChartGroupsCollection(g).ChartData
                For Each s As ChartDataSeries In data.SeriesList
                    If s Is Me Then Return data.IsPoint(xv, yv)
                Next
            Next
            Return True
        End Function

        ''' <summary>Smallest or largest X or Y over the points; NaN for a series without points.</summary>
        Private Function Extreme(ByVal ofX As Boolean, ByVal smallest As Boolean) As Double
            Dim result As Double = Double.NaN
            For i As Integer = 0 To Length - 1
                If Not IsPoint(i) Then Continue For
                Dim v As Double = If(ofX, _X(i), _Y(i))
                If Double.IsNaN(result) OrElse (smallest AndAlso v < result) OrElse (Not smallest AndAlso v > result) Then result = v
            Next
            Return result
        End Function
    End Class

    ''' <summary>The X or Y values of a series, copied in from any numeric or date array.</summary>
    Public Class ChartDataArray
        Private ReadOnly _Series As ChartDataSeries
        Private _Values() As Double = New Double() {}

        Friend Sub New(ByVal series As ChartDataSeries)
            _Series = series
        End Sub

        ''' <summary>Replaces the values with those of the array; Nothing leaves none. Dates are
        ''' stored as OLE Automation dates.</summary>
        Public Sub CopyDataIn(ByVal data As Array)
            If data Is Nothing Then
                _Values = New Double() {}
            Else
                Dim values(data.Length - 1) As Double
                For i As Integer = 0 To data.Length - 1
                    Dim v As Object = data.GetValue(i)
                    If TypeOf v Is DateTime Then
                        values(i) = DirectCast(v, DateTime).ToOADate()
                    ElseIf v Is Nothing Then
                        values(i) = Double.NaN
                    Else
                        values(i) = Convert.ToDouble(v)
                    End If
                Next
                _Values = values
            End If
            _Series.Changed()
        End Sub

        Public ReadOnly Property Length() As Integer
            Get
                Return _Values.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Double
            Get
                Return _Values(index)
            End Get
        End Property
    End Class

    Public Class SeriesLineStyle
        Private ReadOnly _Series As ChartDataSeries
        Private _Thickness As Integer = 1
        Private _Pattern As LinePatternEnum = LinePatternEnum.Solid
        Private _Color As Color = Color.Black

        Friend Sub New(ByVal series As ChartDataSeries)
            _Series = series
        End Sub

        Public Property Thickness() As Integer
            Get
                Return _Thickness
            End Get
            Set(ByVal Value As Integer)
                _Thickness = Value
                _Series.Changed()
            End Set
        End Property

        Public Property Pattern() As LinePatternEnum
            Get
                Return _Pattern
            End Get
            Set(ByVal Value As LinePatternEnum)
                _Pattern = Value
                _Series.Changed()
            End Set
        End Property

        Public Property Color() As Color
            Get
                Return _Color
            End Get
            Set(ByVal Value As Color)
                _Color = Value
                _Series.Changed()
            End Set
        End Property
    End Class

    ''' <summary>Point symbols: the project draws none.</summary>
    Public Class SymbolStyle
        Private _Shape As SymbolShapeEnum = SymbolShapeEnum.None

        Public Property Shape() As SymbolShapeEnum
            Get
                Return _Shape
            End Get
            Set(ByVal Value As SymbolShapeEnum)
                _Shape = Value
            End Set
        End Property
    End Class

End Namespace

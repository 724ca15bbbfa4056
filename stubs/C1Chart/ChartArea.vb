' Stand-in for the commercial chart control that the project imports as C1.Win.C1Chart (not to be
' had here): the chart area with its three axes and the plot area with its alarm zones, plus the
' legend, header/footer titles and the style object. Plain holders of what the project sets; the
' control (C1Chart.vb) reads them when it draws.

Imports System.Drawing.Drawing2D

Namespace C1.Win.C1Chart

    ''' <summary>
    ''' Holds the chart area settings that the project assigns and hands them back unchanged; it
    ''' draws nothing itself. Most setters store the value and then call the owning chart's Changed,
    ''' so the new value shows on the next redraw. AutoMajor and AnnoMethod are only stored. While
    ''' their Auto flag is on, Axis.Min and Axis.Max read the owner's DataRange for the axis kind,
    ''' and setting either one switches that flag off. Axis.FormatValue turns a value into
    ''' annotation text: the date formats go through DateTime.FromOADate, and the others use a
    ''' numeric format string with six significant digits as the fallback. PlotArea gives the
    ''' owner's PlotRectangle as its location and size.
    ''' </summary>
    Public Class Style
        Private ReadOnly _Owner As C1Chart
        Private _BackColor As Color = Color.Transparent

        Friend Sub New(ByVal owner As C1Chart)
            _Owner = owner
        End Sub

        Public Property BackColor() As Color
            Get
                Return _BackColor
            End Get
            Set(ByVal Value As Color)
                _BackColor = Value
                _Owner.Changed()
            End Set
        End Property
    End Class

    Public Class Area
        Private ReadOnly _Owner As C1Chart
        Private ReadOnly _AxisX As Axis
        Private ReadOnly _AxisY As Axis
        Private ReadOnly _AxisY2 As Axis
        Private ReadOnly _PlotArea As PlotArea
        Private ReadOnly _Style As Style

        Friend Sub New(ByVal owner As C1Chart)
            _Owner = owner
            _AxisX = New Axis(owner, Axis.eKind.X)
            _AxisY = New Axis(owner, Axis.eKind.Y)
            _AxisY2 = New Axis(owner, Axis.eKind.Y2)
            _PlotArea = New PlotArea(owner)
            _Style = New Style(owner)
        End Sub

        Public ReadOnly Property AxisX() As Axis
            Get
                Return _AxisX
            End Get
        End Property

        Public ReadOnly Property AxisY() As Axis
            Get
                Return _AxisY
            End Get
        End Property

        Public ReadOnly Property AxisY2() As Axis
            Get
                Return _AxisY2
            End Get
        End Property

        Public ReadOnly Property PlotArea() As PlotArea
            Get
                Return _PlotArea
            End Get
        End Property

        Public ReadOnly Property Style() As Style
            Get
                Return _Style
            End Get
        End Property

        ''' <summary>The chart area fills the control.</summary>
        Public ReadOnly Property Size() As Size
            Get
                Return _Owner.ClientSize
            End Get
        End Property
    End Class

    Public Class GridStyle
        Private ReadOnly _Owner As C1Chart
        Private _Visible As Boolean
        Private _Color As Color = Color.LightGray

        Friend Sub New(ByVal owner As C1Chart)
            _Owner = owner
        End Sub

        Public Property Visible() As Boolean
            Get
                Return _Visible
            End Get
            Set(ByVal Value As Boolean)
                _Visible = Value
                _Owner.Changed()
            End Set
        End Property

        Public Property Color() As Color
            Get
                Return _Color
            End Get
            Set(ByVal Value As Color)
                _Color = Value
                _Owner.Changed()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One axis. With AutoMin/AutoMax on, Min/Max follow the data of the series drawn against the
    ''' axis (X: both groups, Y: group 0, Y2: group 1; excluded series and holes left out).
    ''' Setting Min or Max fixes that end and turns its Auto flag off.
    ''' </summary>
    Public Class Axis
        Friend Enum eKind
            X
            Y
            Y2
        End Enum

        Private ReadOnly _Owner As C1Chart
        Private ReadOnly _Kind As eKind
        Private _Min As Double = 0
        Private _Max As Double = 10
        Private _AutoMin As Boolean = True
        Private _AutoMax As Boolean = True
        Private _AutoMajor As Boolean = True
        Private _Visible As Boolean
        Private ReadOnly _GridMajor As GridStyle
        Private ReadOnly _GridMinor As GridStyle
        Private _AnnoFormat As FormatEnum = FormatEnum.General
        Private _AnnoMethod As AnnotationMethodEnum = AnnotationMethodEnum.Values
        Private _Text As String = ""
        Private _ForeColor As Color = Color.Black
        Private _Compass As CompassEnum

        Friend Sub New(ByVal owner As C1Chart, ByVal kind As eKind)
            _Owner = owner
            _Kind = kind
            _GridMajor = New GridStyle(owner)
            _GridMinor = New GridStyle(owner)
            Select Case kind
                Case eKind.X
                    _Compass = CompassEnum.South
                    _Visible = True
                Case eKind.Y
                    _Compass = CompassEnum.West
                    _Visible = True
                Case Else
                    _Compass = CompassEnum.East
                    _Visible = False
            End Select
        End Sub

        Friend ReadOnly Property Kind() As eKind
            Get
                Return _Kind
            End Get
        End Property

        Public Property Min() As Double
            Get
                If _AutoMin Then Return _Owner.DataRange(_Kind).Min
                Return _Min
            End Get
            Set(ByVal Value As Double)
                _Min = Value
                _AutoMin = False
                _Owner.Changed()
            End Set
        End Property

        Public Property Max() As Double
            Get
                If _AutoMax Then Return _Owner.DataRange(_Kind).Max
                Return _Max
            End Get
            Set(ByVal Value As Double)
                _Max = Value
                _AutoMax = False
                _Owner.Changed()
            End Set
        End Property

        Public Property AutoMin() As Boolean
            Get
                Return _AutoMin
            End Get
            Set(ByVal Value As Boolean)
                _AutoMin = Value
                _Owner.Changed()
            End Set
        End Property

        Public Property AutoMax() As Boolean
            Get
                Return _AutoMax
            End Get
            Set(ByVal Value As Boolean)
                _AutoMax = Value
                _Owner.Changed()
            End Set
        End Property

        ''' <summary>Kept as set; the stand-in always spaces the major ticks itself.</summary>
        Public Property AutoMajor() As Boolean
            Get
                Return _AutoMajor
            End Get
            Set(ByVal Value As Boolean)
                _AutoMajor = Value
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return _Visible
            End Get
            Set(ByVal Value As Boolean)
                _Visible = Value
                _Owner.Changed()
            End Set
        End Property

        Public ReadOnly Property GridMajor() As GridStyle
            Get
                Return _GridMajor
            End Get
        End Property

        Public ReadOnly Property GridMinor() As GridStyle
            Get
                Return _GridMinor
            End Get
        End Property

        Public Property AnnoFormat() As FormatEnum
            Get
                Return _AnnoFormat
            End Get
            Set(ByVal Value As FormatEnum)
                _AnnoFormat = Value
                _Owner.Changed()
            End Set
        End Property

        Public Property AnnoMethod() As AnnotationMethodEnum
            Get
                Return _AnnoMethod
            End Get
            Set(ByVal Value As AnnotationMethodEnum)
                _AnnoMethod = Value
            End Set
        End Property

        ''' <summary>Axis title.</summary>
        Public Property Text() As String
            Get
                Return _Text
            End Get
            Set(ByVal Value As String)
                _Text = Value
                _Owner.Changed()
            End Set
        End Property

        Public Property ForeColor() As Color
            Get
                Return _ForeColor
            End Get
            Set(ByVal Value As Color)
                _ForeColor = Value
                _Owner.Changed()
            End Set
        End Property

        Public Property Compass() As CompassEnum
            Get
                Return _Compass
            End Get
            Set(ByVal Value As CompassEnum)
                _Compass = Value
                _Owner.Changed()
            End Set
        End Property

        ''' <summary>True for the formats that show the value as a date or time.</summary>
        Friend ReadOnly Property IsDateFormat() As Boolean
            Get
                Return _AnnoFormat >= FormatEnum.MonthNumShortYear
            End Get
        End Property

        ''' <summary>Text of one annotation in the axis format.</summary>
        Friend Function FormatValue(ByVal value As Double) As String
            If IsDateFormat Then
                ' OLE Automation dates run from year 100 to 9999.
                If value < -657434.0 OrElse value > 2958465.0 Then Return value.ToString("G6")
                Dim d As DateTime = DateTime.FromOADate(value)
                Select Case _AnnoFormat
                    Case FormatEnum.MonthNumShortYear : Return d.ToString("MM/yy")
                    Case FormatEnum.DateShort : Return d.ToString("d")
                    Case FormatEnum.DateLongTime : Return d.ToString("G")
                    Case FormatEnum.TimeShort, FormatEnum.TimeHHMM : Return d.ToString("HH:mm")
                    Case FormatEnum.DateShortTime : Return d.ToString("g")
                    Case FormatEnum.DayMonthTime : Return d.ToString("dd.MM HH:mm")
                    Case Else : Return d.ToString("HH:mm:ss")
                End Select
            End If
            Select Case _AnnoFormat
                Case FormatEnum.NumericFixed1, FormatEnum.FloatOne : Return value.ToString("0.0")
                Case FormatEnum.Number : Return value.ToString("N")
                Case FormatEnum.Decimal : Return value.ToString("0.###")
                Case Else : Return value.ToString("G6")
            End Select
        End Function
    End Class

    Public Class PlotArea
        Private ReadOnly _Owner As C1Chart
        Private _BackColor As Color = Color.White
        Private ReadOnly _AlarmZones As AlarmZonesCollection

        Friend Sub New(ByVal owner As C1Chart)
            _Owner = owner
            _AlarmZones = New AlarmZonesCollection(owner)
        End Sub

        ''' <summary>Pixel position of the plot area in the control, as last laid out.</summary>
        Public ReadOnly Property Location() As Point
            Get
                Return _Owner.PlotRectangle().Location
            End Get
        End Property

        Public ReadOnly Property Size() As Size
            Get
                Return _Owner.PlotRectangle().Size
            End Get
        End Property

        Public Property BackColor() As Color
            Get
                Return _BackColor
            End Get
            Set(ByVal Value As Color)
                _BackColor = Value
                _Owner.Changed()
            End Set
        End Property

        Public ReadOnly Property AlarmZones() As AlarmZonesCollection
            Get
                Return _AlarmZones
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A band of the plot area: NearExtent..FarExtent on the X axis and LowerExtent..UpperExtent
    ''' on the left Y axis, filled with a hatch of ForeColor (PatternVisible) or a light fill.
    ''' </summary>
    Public Class AlarmZone
        Public Name As String = ""
        Public ForeColor As Color = Color.Red
        Public PatternStyle As HatchStyle = HatchStyle.BackwardDiagonal
        Public PatternVisible As Boolean
        Public NearExtent As Double
        Public FarExtent As Double
        Public LowerExtent As Double
        Public UpperExtent As Double
        Public Visible As Boolean = True
    End Class

    Public Class AlarmZonesCollection
        Private ReadOnly _Owner As C1Chart
        Private ReadOnly _List As New List(Of AlarmZone)

        Friend Sub New(ByVal owner As C1Chart)
            _Owner = owner
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return _List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As AlarmZone
            Get
                Return _List(index)
            End Get
        End Property

        Public Sub Add(ByVal zone As AlarmZone)
            _List.Add(zone)
            _Owner.Changed()
        End Sub

        Public Sub Clear()
            _List.Clear()
            _Owner.Changed()
        End Sub
    End Class

    ''' <summary>Lists each series that has LegendEntry set, with its line colour and label.</summary>
    Public Class Legend
        Private ReadOnly _Owner As C1Chart
        Private _Visible As Boolean
        Private _Compass As CompassEnum = CompassEnum.East

        Friend Sub New(ByVal owner As C1Chart)
            _Owner = owner
        End Sub

        Public Property Visible() As Boolean
            Get
                Return _Visible
            End Get
            Set(ByVal Value As Boolean)
                _Visible = Value
                _Owner.Changed()
            End Set
        End Property

        Public Property Compass() As CompassEnum
            Get
                Return _Compass
            End Get
            Set(ByVal Value As CompassEnum)
                _Compass = Value
                _Owner.Changed()
            End Set
        End Property
    End Class

    ''' <summary>Header (top) or footer (bottom) line of the chart: its text, centred, while
    ''' Visible.</summary>
    Public Class Title
        Private ReadOnly _Owner As C1Chart
        Private _Visible As Boolean
        Private _Text As String = ""

        Public Property Text() As String
            Get
                Return _Text
            End Get
            Set(ByVal Value As String)
                _Text = Value
                _Owner.Changed()
            End Set
        End Property

        Friend Sub New(ByVal owner As C1Chart)
            _Owner = owner
        End Sub

        Public Property Visible() As Boolean
            Get
                Return _Visible
            End Get
            Set(ByVal Value As Boolean)
                _Visible = Value
                _Owner.Changed()
            End Set
        End Property
    End Class

End Namespace

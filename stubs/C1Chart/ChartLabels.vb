' Stand-in for the commercial chart control that the project imports as C1.Win.C1Chart (not to be
' had here): text labels on the chart, attached to a pixel position, to data values or to a point
' of a series, drawn as small boxes beside their attach point.

Namespace C1.Win.C1Chart

    Public Class ChartLabels
        Private ReadOnly _LabelsCollection As LabelsCollection

        Friend Sub New(ByVal owner As C1Chart)
            _LabelsCollection = New LabelsCollection(owner)
        End Sub

        Public ReadOnly Property LabelsCollection() As LabelsCollection
            Get
                Return _LabelsCollection
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Label
            Get
                Return _LabelsCollection(index)
            End Get
        End Property
    End Class

    Public Class LabelsCollection
        Private ReadOnly _Owner As C1Chart
        Private ReadOnly _List As New List(Of Label)

        Friend Sub New(ByVal owner As C1Chart)
            _Owner = owner
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return _List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Label
            Get
                Return _List(index)
            End Get
        End Property

        Public Function AddNewLabel() As Label
            Return InsertNewLabel(_List.Count)
        End Function

        Public Function InsertNewLabel(ByVal index As Integer) As Label
            Dim lbl As New Label(_Owner)
            _List.Insert(index, lbl)
            _Owner.Changed()
            Return lbl
        End Function

        Public Sub RemoveAt(ByVal index As Integer)
            _List.RemoveAt(index)
            _Owner.Changed()
        End Sub

        Public Sub Clear()
            _List.Clear()
            _Owner.Changed()
        End Sub
    End Class

    ''' <summary>Where a label is attached; which fields count depends on its AttachMethod.</summary>
    Public Class AttachMethodData
        Private ReadOnly _Owner As C1Chart
        Private _GroupIndex As Integer
        Private _SeriesIndex As Integer
        Private _PointIndex As Integer
        Private _X As Double
        Private _Y As Double

        Friend Sub New(ByVal owner As C1Chart)
            _Owner = owner
        End Sub

        Public Property GroupIndex() As Integer
            Get
                Return _GroupIndex
            End Get
            Set(ByVal Value As Integer)
                _GroupIndex = Value
                _Owner.Changed()
            End Set
        End Property

        Public Property SeriesIndex() As Integer
            Get
                Return _SeriesIndex
            End Get
            Set(ByVal Value As Integer)
                _SeriesIndex = Value
                _Owner.Changed()
            End Set
        End Property

        Public Property PointIndex() As Integer
            Get
                Return _PointIndex
            End Get
            Set(ByVal Value As Integer)
                _PointIndex = Value
                _Owner.Changed()
            End Set
        End Property

        Public Property X() As Double
            Get
                Return _X
            End Get
            Set(ByVal Value As Double)
                _X = Value
                _Owner.Changed()
            End Set
        End Property

        Public Property Y() As Double
            Get
                Return _Y
            End Get
            Set(ByVal Value As Double)
                _Y = Value
                _Owner.Changed()
            End Set
        End Property
    End Class

    Public Class Label
        Private ReadOnly _Owner As C1Chart
        Private ReadOnly _AttachMethodData As AttachMethodData
        Private ReadOnly _Style As Style
        Private _Compass As LabelCompassEnum = LabelCompassEnum.North
        Private _Visible As Boolean
        Private _Text As String = ""
        Private _Offset As Integer
        Private _Connected As Boolean
        Private _AttachMethod As AttachMethodEnum = AttachMethodEnum.Coordinate

        Friend Sub New(ByVal owner As C1Chart)
            _Owner = owner
            _AttachMethodData = New AttachMethodData(owner)
            _Style = New Style(owner)
        End Sub

        Public Property Compass() As LabelCompassEnum
            Get
                Return _Compass
            End Get
            Set(ByVal Value As LabelCompassEnum)
                _Compass = Value
                _Owner.Changed()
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

        Public Property Text() As String
            Get
                Return _Text
            End Get
            Set(ByVal Value As String)
                _Text = Value
                _Owner.Changed()
            End Set
        End Property

        ''' <summary>Distance in pixels between the attach point and the label box.</summary>
        Public Property Offset() As Integer
            Get
                Return _Offset
            End Get
            Set(ByVal Value As Integer)
                _Offset = Value
                _Owner.Changed()
            End Set
        End Property

        ''' <summary>Draws a line from the attach point to the label box.</summary>
        Public Property Connected() As Boolean
            Get
                Return _Connected
            End Get
            Set(ByVal Value As Boolean)
                _Connected = Value
                _Owner.Changed()
            End Set
        End Property

        Public Property AttachMethod() As AttachMethodEnum
            Get
                Return _AttachMethod
            End Get
            Set(ByVal Value As AttachMethodEnum)
                _AttachMethod = Value
                _Owner.Changed()
            End Set
        End Property

        Public ReadOnly Property AttachMethodData() As AttachMethodData
            Get
                Return _AttachMethodData
            End Get
        End Property

        Public ReadOnly Property Style() As Style
            Get
                Return _Style
            End Get
        End Property

        ''' <summary>Top left corner of the label box in the control, from the current layout.</summary>
        Public ReadOnly Property Location() As Point
            Get
                Return Bounds().Location
            End Get
        End Property

        Public ReadOnly Property Size() As Size
            Get
                Return Bounds().Size
            End Get
        End Property

        ''' <summary>The attach point in pixels; False when it names no existing point.</summary>
        Friend Function AttachPoint(ByRef pt As PointF) As Boolean
            Dim d As AttachMethodData = _AttachMethodData
            Select Case _AttachMethod
                Case AttachMethodEnum.Coordinate
                    pt = New PointF(CSng(d.X), CSng(d.Y))
                    Return True
                Case AttachMethodEnum.DataCoordinate
                    If d.GroupIndex < 0 OrElse d.GroupIndex > 1 Then Return False
                    pt = _Owner.DataToPixel(d.X, d.Y, _Owner.ChartGroups.ChartGroupsCollection(d.GroupIndex).YAxis)
                    Return True
                Case Else
                    If d.GroupIndex < 0 OrElse d.GroupIndex > 1 Then Return False
                    Dim group As ChartGroup = _Owner.ChartGroups.ChartGroupsCollection(d.GroupIndex)
                    If d.SeriesIndex < 0 OrElse d.SeriesIndex >= group.ChartData.SeriesList.Count Then Return False
                    Dim series As ChartDataSeries = group.ChartData.SeriesList(d.SeriesIndex)
                    If d.PointIndex < 0 OrElse d.PointIndex >= series.Length Then Return False
                    pt = _Owner.DataToPixel(series.X(d.PointIndex), series.Y(d.PointIndex), group.YAxis)
                    Return True
            End Select
        End Function

        ''' <summary>The label box: its text size plus a margin, placed Offset pixels from the attach
        ''' point in the Compass direction. Empty when the attach point is not found.</summary>
        Friend Function Bounds() As Rectangle
            Dim pt As PointF
            If Not AttachPoint(pt) Then Return Rectangle.Empty
            ' In this stub the box is sized by the owner's Font with a fixed margin, and the
            ' label's own Style is never read; in C1Chart the font, border and colours of a label
            ' come from its Style.
            Dim sz As Size = TextRenderer.MeasureText(If(_Text, ""), _Owner.Font)
            sz = New Size(sz.Width + 4, sz.Height + 2)
            ' Unit steps per compass direction, clockwise from North.
            Dim dx() As Integer = {0, 1, 1, 1, 0, -1, -1, -1}
            Dim dy() As Integer = {-1, -1, 0, 1, 1, 1, 0, -1}
            Dim c As Integer = CInt(_Compass) And 7
            ' A point far off the control (or not a number) has no box.
            If Not (Math.Abs(pt.X) <= 1000000.0F AndAlso Math.Abs(pt.Y) <= 1000000.0F) Then Return Rectangle.Empty
            Dim cx As Single = pt.X + dx(c) * (_Offset + sz.Width / 2.0F)
            Dim cy As Single = pt.Y + dy(c) * (_Offset + sz.Height / 2.0F)
            Return New Rectangle(CInt(cx - sz.Width / 2.0F), CInt(cy - sz.Height / 2.0F), sz.Width, sz.Height)
        End Function
    End Class

End Namespace

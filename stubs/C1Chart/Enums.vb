' Stand-in for the commercial chart control that the project imports as C1.Win.C1Chart (not to be
' had here): the enumerations that 004 (RoChart) and 005 use, with only the values they name. Where
' the callers set a value by number, the numbers follow from those callers.

Namespace C1.Win.C1Chart

    ''' <summary>Side of the chart an axis or the legend sits on. RoChart sets AxisY.Compass = 3
    ''' (left) and AxisY2.Compass = 2 (right) by number.</summary>
    Public Enum CompassEnum
        North = 0
        South = 1
        East = 2
        West = 3
    End Enum

    ''' <summary>Direction of a label from its attach point, clockwise in 45 degree steps
    ''' (RoChart turns labels with Compass += 2 and offers them as 0° .. 315°).</summary>
    Public Enum LabelCompassEnum
        North = 0
        NorthEast = 1
        East = 2
        SouthEast = 3
        South = 4
        SouthWest = 5
        West = 6
        NorthWest = 7
    End Enum

    ''' <summary>How a label's AttachMethodData is read: pixel position, data values on the axes of
    ''' a group, or a point of a series.</summary>
    Public Enum AttachMethodEnum
        Coordinate
        DataCoordinate
        DataIndex
    End Enum

    ''' <summary>Show draws a series; Hide leaves it out of the drawing but in the automatic axis
    ''' range; Exclude leaves it out of both.</summary>
    Public Enum SeriesDisplayEnum
        Show
        Hide
        Exclude
    End Enum

    ''' <summary>Dash pattern of a series line. RoChart assigns Drawing2D.DashStyle values to it,
    ''' so the numbers are those of DashStyle.</summary>
    Public Enum LinePatternEnum
        Solid = 0
        Dash = 1
        Dot = 2
        DashDot = 3
        DashDotDot = 4
    End Enum

    Public Enum SymbolShapeEnum
        None
    End Enum

    Public Enum FitTypeEnum
        Line
    End Enum

    Public Enum Chart2DTypeEnum
        XYPlot
    End Enum

    Public Enum AnnotationMethodEnum
        Values
    End Enum

    ''' <summary>YCoord: the distance to a point is measured vertically, at the point nearest in
    ''' X.</summary>
    Public Enum CoordinateFocusEnum
        YCoord
    End Enum

    Public Enum PrintScaleEnum
        ScaleToFit
    End Enum

    ''' <summary>RoChart.GridAlign takes it as an Integer: 0 aligns the grid to the left Y axis.</summary>
    Public Enum GridAlignEnum
        Left = 0
    End Enum

    ''' <summary>Annotation format of an axis. The number formats show the value; the others read
    ''' it as an OLE Automation date. RoChart picks 18, 17, 13, 12 and 8 by number: time with
    ''' seconds under 20 minutes, time on one day, day and month under 20 days, date with time, and
    ''' date with year.</summary>
    Public Enum FormatEnum
        General = 0
        Number = 1
        DefaultNumber = 2
        [Decimal] = 3
        NumericFixed1 = 4
        FloatOne = 5
        NumericManual = 6
        MonthNumShortYear = 7
        DateShort = 8
        DateLongTime = 9
        TimeShort = 10
        DateShortTime = 12
        DayMonthTime = 13
        TimeHHMM = 17
        Time = 18
    End Enum

End Namespace

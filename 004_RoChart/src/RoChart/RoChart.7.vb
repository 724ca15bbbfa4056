' Defines the settings structures, zoom history, event-argument types, enumerations and delegates
' used by the RoChart chart control, and handles its keyboard input. clZoom keeps a back/forward
' stack of axis ranges as tsZoomData values, and ZoomEventArgs carries one of those values with
' the eZoomSource that caused it. Arrow keys move the roller while the Roller tool is active.
' Escape cancels placing a new or attached label. GraphSettings and AlarmZoneSettings are plain
' holders for per-graph state and for up to six alarm-zone limits in three priorities.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Namespace RoChart
Partial Public Class RoChart
    Inherits C1.Win.C1Chart.C1Chart

    ''' <summary>
    ''' Groups the chart's appearance and scaling options. The GraphStyle array is Nothing until it
    ''' is assigned, as with any array field in a structure.
    ''' </summary>
    Public Structure tsChartStyle
        Dim GraphStyle() As GraphStyle
        Dim RollerStyle As LineStyle
        Dim SelectedStyle As LineStyle
        Dim RectangleStyle As LineStyle
        Dim ChartBackgroundColor As Color
        Dim PlotAreaBackgroundColor As Color
        Dim GridColor As Color
        Dim GridAlign As Integer
        Dim ShowVerticalGrid As Boolean
        Dim ShowHorizontalGrid As Boolean
        Dim XAxisDescription As eXAxisDescription
        Dim ZoomFactor As Single
        Dim ScrollFactor As Single
        Dim DataReduction As Boolean
        Dim CombinedMode As Boolean
        Dim ManualScale As Boolean
        Dim Y1Min As Single
        Dim Y1Max As Single
        Dim YScales As String
        Dim ShowLegend As eLegend
        Dim UseY2Axis As Boolean
    End Structure

    Public Structure tsChartText
        Dim txtDefaultView As String
        Dim txtShowRoller As String
        Dim txtShowGraph As String
        Dim txtShowExclusive As String
        Dim txtShowAlarmZone As String
        Dim txtAttachLabel As String
        Dim txtShowAll As String
        Dim txtEditLabel As String
        Dim txtDeleteLabel As String
        Dim txtAddLabel As String
        Dim txtLabelDefaultText As String
        Dim txtLabelOrientation As String
    End Structure

    ''' <summary>
    ''' Line colour, thickness, pattern and symbol for one plotted graph.
    ''' </summary>
    Public Structure GraphStyle
        Dim Color As Color
        Dim Thickness As Integer
        Dim LineStyle As C1.Win.C1Chart.LinePatternEnum
        Dim Symbol As C1.Win.C1Chart.SymbolShapeEnum
    End Structure

    ''' <summary>
    ''' Pen width, colour and dash pattern for the roller, the selection and the zoom rectangle.
    ''' </summary>
    Public Structure LineStyle
        Dim Width As Integer
        Dim Color As Color
        Dim Style As DashStyle
    End Structure

    ''' <summary>
    ''' X values are Double and Y values are Single, so the two arrays are kept separately.
    ''' </summary>
    Private Structure tsPointData
        Dim XData() As Double
        Dim YData() As Single
    End Structure

    ''' <summary>
    ''' Back/forward history of zoom views. ZoomDepth is the number of views behind the current one.
    ''' ZoomNextCount is the number of views that can be restored going forward.
    ''' </summary>
    Public Class clZoom
        ''' <summary>
        ''' Value ranges for two series and the X range that describe one view.
        ''' </summary>
        Structure tsZoomData
            Dim Series0Min As Single
            Dim Series0Max As Single
            Dim Series1Min As Single
            Dim Series1Max As Single
            Dim XMin As Double
            Dim XMax As Double
        End Structure

        ''' <summary>
        ''' Holds ZoomDepth + 1 slots after a push, so the slot at ZoomDepth is free for PopZoomData
        ''' to save the current view.
        ''' </summary>
        Private ZoomData(0) As tsZoomData
        Private ZoomDepth As Integer = 0
        Private ZoomNextCount As Integer = 0

        Public ReadOnly Property PreviousViewCount() As Integer
            Get
                Return ZoomDepth
            End Get
        End Property

        Public ReadOnly Property NextViewCount() As Integer
            Get
                Return ZoomNextCount
            End Get
        End Property

        ''' <summary>
        ''' True while there is no previous view. Setting True resets only the depth and leaves the
        ''' array and ZoomNextCount as they are. Setting False has no effect.
        ''' </summary>
        Public Property DefaultView() As Boolean
            Get
                If (ZoomDepth = 0) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    ZoomDepth = 0
                End If
            End Set
        End Property

        Public Sub New()
            ZoomDepth = 0
            ZoomNextCount = 0
        End Sub

        Public Sub InitZoomData()
            ReDim ZoomData(0)
            ZoomDepth = 0
            ZoomNextCount = 0
        End Sub

        ''' <summary>
        ''' Example: pushing A at depth 0 stores A in slot 0 and sets depth 1. Pushing B then stores
        ''' B in slot 1 and sets depth 2. Any forward history is dropped.
        ''' </summary>
        Public Sub PushZoomData(ByVal CurrentData As tsZoomData)
            ' Reserves one extra slot above the new entry for PopZoomData to write into.
            ReDim Preserve ZoomData(ZoomDepth + 1)
            ZoomData(ZoomDepth) = CurrentData
            ZoomDepth = ZoomDepth + 1
            ZoomNextCount = 0
        End Sub

        ''' <summary>
        ''' Continuing the example, popping with current view C writes C to slot 2, sets depth 1 and
        ''' the forward count to 1, and returns B. At depth 0 the caller's view is returned
        ''' unchanged.
        ''' </summary>
        Public Function PopZoomData(ByVal CurrentData As tsZoomData) As tsZoomData
            If (ZoomDepth > 0) Then
                ZoomData(ZoomDepth) = CurrentData
                ZoomNextCount += 1
                ZoomDepth -= 1
                Return ZoomData(ZoomDepth)
            Else
                Return CurrentData
            End If
        End Function

        ''' <summary>
        ''' After that pop, this moves depth back to 2 and returns C in NextData. It returns False
        ''' and leaves NextData untouched when there is no forward view.
        ''' </summary>
        Public Function GetNextZoomData(ByRef NextData As tsZoomData) As Boolean
            If (ZoomNextCount > 0) Then
                ZoomDepth += 1
                ZoomNextCount -= 1
                NextData = ZoomData(ZoomDepth)
                Return True
            Else
                Return False
            End If
        End Function
    End Class

    ''' <summary>
    ''' Orders alarm-zone pairs by ascending Double key, for use with List.Sort.
    ''' </summary>
    Public Class ZoneListSorter
        Implements IComparer(Of KeyValuePair(Of Double, C1.Win.C1Chart.AlarmZone))

        Public Function Compare(x As KeyValuePair(Of Double, C1.Win.C1Chart.AlarmZone), _
         y As KeyValuePair(Of Double, C1.Win.C1Chart.AlarmZone)) As Integer _
         Implements IComparer(Of KeyValuePair(Of Double, C1.Win.C1Chart.AlarmZone)).Compare
            Return x.Key.CompareTo(y.Key)
        End Function
    End Class

    ''' <summary>
    ''' Carries the roller's new X position to handlers.
    ''' </summary>
    Public Class RollerMovedEventArgs
        Inherits EventArgs

        Private _XPos As Double

        Public Property XPos() As Double
            Get
                Return _XPos
            End Get
            Set(ByVal Value As Double)
                _XPos = Value
            End Set
        End Property

        Public Sub New(ByVal pos As Double)
            XPos = pos
        End Sub
    End Class

    ''' <summary>
    ''' Identifies a label by its series and group indices.
    ''' </summary>
    Public Class LabelChangedEventArgs
        Inherits EventArgs

        Private _Series As Integer
        Private _Group As Integer

        Public Property Series() As Integer
            Get
                Return _Series
            End Get
            Set(ByVal Value As Integer)
                _Series = Value
            End Set
        End Property

        Public Property Group() As Integer
            Get
                Return _Group
            End Get
            Set(ByVal Value As Integer)
                _Group = Value
            End Set
        End Property

        Public Sub New(ByVal ser As Integer, ByVal grp As Integer)
            Series = ser
            Group = grp
        End Sub
    End Class

    ''' <summary>
    ''' Receives the index of the chart whose alarm-zone show entry was clicked.
    ''' </summary>
    Public Delegate Sub AlarmZoneShowClickEventHandler(ByVal chartIndex As Integer)

    Public Class ChartSelectedEventArgs
        Inherits EventArgs

        Private _SelectedIndex As Integer

        Public Property SelectedIndex() As Integer
            Get
                Return _SelectedIndex
            End Get
            Set(ByVal Value As Integer)
                _SelectedIndex = Value
            End Set
        End Property

        Public Sub New(ByVal idx As Integer)
            SelectedIndex = idx
        End Sub
    End Class

    ''' <summary>
    ''' Holds a copy of the zoom ranges, because tsZoomData is a structure, plus the action that
    ''' produced them.
    ''' </summary>
    Public Class ZoomEventArgs
        Inherits EventArgs

        Private _ZoomData As clZoom.tsZoomData
        Private _Source As eZoomSource

        Public Property ZoomData() As clZoom.tsZoomData
            Get
                Return _ZoomData
            End Get
            Set(ByVal Value As clZoom.tsZoomData)
                _ZoomData = Value
            End Set
        End Property

        Public Property Source() As eZoomSource
            Get
                Return _Source
            End Get
            Set(ByVal Value As eZoomSource)
                _Source = Value
            End Set
        End Property

        Public Sub New(ByVal data As clZoom.tsZoomData, ByVal src As eZoomSource)
            ZoomData = data
            Source = src
        End Sub
    End Class

    Public Enum eWorkingMode
        Standalone
        OnlineMode
        LogFileMode
    End Enum

    Public Enum eUtil
        None
        Selector
        Magnifier
        Roller
        Measure
    End Enum

    Public Enum eLegend
        Unvisible
        Top
        Bottom
        Left
        Rigth
    End Enum

    Public Enum eDrawRectangle
        INACTIVE
        MOUSE_DOWN
        MOUSE_MOVE
    End Enum

    Public Enum eScrollDirection
        UP
        DOWN
        LEFT
        RIGHT
    End Enum

    Public Enum eSynchMode
        First
        Hour
        Day
        Week
        Month
        Year
        Raw
    End Enum

    Public Enum eZoomArea
        Hour
        Day
        Week
        Month
        Year
    End Enum

    Public Enum eXAxisDescription
        Automatic
        HourMinuteSecond
        HourMinute
        DateHourMinute
        DateOnly
        TimeAndDate
    End Enum

    Public Enum eZoomSource
        Other
        MouseZoom
        ScaleReset
        ZoomArea
        ZoomBack
        ZoomNext
        ZoomInOut
        Scroll
    End Enum

    ''' <summary>
    ''' The mode that decides how the next mouse click is handled. The label modes are the ones that
    ''' Escape cancels in RoChart_KeyPress.
    ''' </summary>
    Private Enum eClickEvent

        ZoomWindow
        ZoomMagnifier
        SelectGraph
        RollerPlace
        RollerLeft
        RollerRight
        ScrollLeft
        ScrollRight
        ScrollUp
        ScrollDown

        AddLabel
        AttachLabel
        EditLabel
    End Enum

    ''' <summary>
    ''' Signature of the RoChartException event, which the key handlers use to report caught
    ''' exceptions instead of letting them propagate.
    ''' </summary>
    Public Delegate Sub RoChartExceptionEventHandler(ByVal Message As String, ByVal Stacktrace As String)


    Private Sub InitializeComponent()

        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()

        '
        'RoChart
        '
        Me.Name = "RoChart"
        Me.PropBag = "<?xml version=""1.0""?><Chart2DPropBag Version=""""><Header Compass=""North""><Te" & _
            "xt /></Header><StyleCollection><NamedStyle><Name>PlotArea</Name><ParentName>Area<" & _
            "/ParentName><StyleData>Border=None,Gainsboro,1;BackColor2=;BackColor=Gainsboro;<" & _
            "/StyleData></NamedStyle><NamedStyle><Name>Legend</Name><ParentName>Legend.defaul" & _
            "t</ParentName><StyleData /></NamedStyle><NamedStyle><Name>Footer</Name><ParentNa" & _
            "me>Control</ParentName><StyleData>Border=None,Control,1;</StyleData></NamedStyle>" & _
            "<NamedStyle><Name>Area</Name><ParentName>Area.default</ParentName><StyleData>Bac" & _
            "kColor=WhiteSmoke;</StyleData></NamedStyle><NamedStyle><Name>Control</Name><Paren" & _
            "tName>Control.default</ParentName><StyleData /></NamedStyle><NamedStyle><Name>Axi" & _
            "sX</Name><ParentName>Area</ParentName><StyleData>Rotation=Rotate0;Border=None,Whi" & _
            "teSmoke,1;AlignHorz=Center;BackColor=Transparent;Opaque=False;AlignVert=Bottom;</" & _
            "StyleData></NamedStyle><NamedStyle><Name>AxisY</Name><ParentName>Area</ParentName" & _
            "><StyleData>Rotation=Rotate270;Border=None,WhiteSmoke,1;AlignHorz=Near;BackColor=" & _
            "Transparent;Opaque=False;AlignVert=Center;</StyleData></NamedStyle><NamedStyle><N" & _
            "ame>LabelStyleDefault</Name><ParentName>LabelStyleDefault.default</ParentName><St" & _
            "yleData /></NamedStyle><NamedStyle><Name>Legend.default</Name><ParentName>Control" & _
            "</ParentName><StyleData>Border=None,Black,1;Wrap=False;AlignVert=Top;</StyleData>" & _
            "</NamedStyle><NamedStyle><Name>LabelStyleDefault.default</Name><ParentName>Contro" & _
            "l</ParentName><StyleData>Border=None,Control,1;BackColor=Transparent;</StyleData>" & _
            "</NamedStyle><NamedStyle><Name>Header</Name><ParentName>Control</ParentName><Styl" & _
            "eData>Border=None,Control,1;</StyleData></NamedStyle><NamedStyle><Name>Control.de" & _
            "fault</Name><ParentName /><StyleData>ForeColor=ControlText;Border=None,Control,1;" & _
            "BackColor=Control;</StyleData></NamedStyle><NamedStyle><Name>AxisY2</Name><Parent" & _
            "Name>Area</ParentName><StyleData>Rotation=Rotate90;Border=None,WhiteSmoke,1;Align" & _
            "Horz=Far;BackColor=Transparent;Opaque=False;AlignVert=Center;</StyleData></NamedS" & _
            "tyle><NamedStyle><Name>Area.default</Name><ParentName>Control</ParentName><StyleD" & _
            "ata>Border=None,WhiteSmoke,1;AlignVert=Top;</StyleData></NamedStyle></StyleCollect" & _
            "ion><Axes><Axis _onTop=""0"" AnnoFormat=""DateLongTime"" Max=""5"" Min=""1"" UnitMajor=""0.5" & _
            """ UnitMinor=""0.25"" AutoMajor=""True"" AutoMinor=""True"" Compass=""South"" AutoMax=""True" & _
            """ AutoMin=""True""><GridMajor AutoSpace=""True"" Pattern=""Dash"" Color=""LightGray"" Thic" & _
            "kness=""1"" /><GridMinor AutoSpace=""True"" Pattern=""Dash"" Color=""LightGray"" Thickness=" & _
            """1"" /><Text /></Axis><Axis _onTop=""0"" Max=""23"" Min=""10"" UnitMajor=""1"" UnitMinor=""0." & _
            "5"" AutoMajor=""True"" AutoMinor=""True"" Compass=""West"" AutoMax=""True"" AutoMin=""True""" & _
            "><GridMajor AutoSpace=""True"" Pattern=""Dash"" Color=""LightGray"" Thickness=""1"" /><Gri" & _
            "dMinor AutoSpace=""True"" Pattern=""Dash"" Color=""LightGray"" Thickness=""1"" /><Text /></" & _
            "Axis><Axis _onTop=""0"" Max=""22"" Min=""15"" UnitMajor=""1"" UnitMinor=""0.5"" AutoMajor=""Tr" & _
            "ue"" AutoMinor=""True"" Compass=""East"" AutoMax=""True"" AutoMin=""True""><GridMajor AutoS" & _
            "pace=""True"" Pattern=""Dash"" Color=""LightGray"" Thickness=""1"" /><GridMinor AutoSpace=""" & _
            "True"" Pattern=""Dash"" Color=""LightGray"" Thickness=""1"" /><Text /></Axis></Axes><Footer C" & _
            "ompass=""South""><Text /></Footer><Legend Orientation=""Auto"" Visible=""False"" Compass=" & _
            """East""><Text /></Legend><AlarmZones><AlarmZone PatternVisible=""True"" NearExtent=""1" & _
            """ Visible=""True"" FarExtent=""5"" LowerExtent=""22"" UpperExtent=""28"" ForeColor=""Tomato"" BackC" & _
            "olor=""Gainsboro""><Name>zone0</Name></AlarmZone></AlarmZones><ChartArea SizeDefau" & _
            "lt=""512, 394"" LocationDefault=""0, 0"" /><ChartGroupsCollection><ChartGroup><DataSeri" & _
            "alizer DefaultSet=""True"" Hole=""3.4028234663852886E+38""><DataSeriesCollection><DataSerie" & _
            "sSerializer><Display>Exclude</Display><Y1 /><X>1;2;3;4;5</X><Y2 /><Y3 /><SymbolSty" & _
            "le Color=""Coral"" Shape=""Box"" /><LineStyle Pattern=""Solid"" Color=""DarkGoldenrod"" Thicknes" & _
            "s=""1"" /><Y>20;22;19;24;25</Y><SeriesLabel>series 0</SeriesLabel><DataTypes>Single" & _
            ";Single;Double;Double;Double</DataTypes></DataSeriesSerializer></DataSeriesCollect" & _
            "ion></DataSerializer><Polar>Degrees=True,PiRatioAnnotations=True,Start=0</Polar><" & _
            "Radar>Degrees=True,Filled=False,Start=0</Radar><Name>Group1</Name><Pie>OtherOffse" & _
            "t=0,Start=0</Pie><ShowOutline>True</ShowOutline><HiLoData>FillFalling=True,FillTr" & _
            "ansparent=True,FullWidth=False,ShowClose=True,ShowOpen=True</HiLoData><Bubble>Enc" & _
            "odingMethod=Diameter,MaximumSize=20,MinimumSize=5</Bubble><Stacked>False</Stacked>" & _
            "<ChartType>XYPlot</ChartType><Bar>ClusterOverlap=0,ClusterWidth=50</Bar></ChartGr" & _
            "oup><ChartGroup><DataSerializer Hole=""3.4028234663852886E+38""><DataSeriesCollectio" & _
            "n><DataSeriesSerializer><Y1 /><X>1;2;3;4;5</X><Y2 /><Y3 /><SymbolStyle Color=""Dark" & _
            "Goldenrod"" Shape=""HorizontalLine"" /><LineStyle Pattern=""Solid"" Color=""DarkOrchid"" Thickn" & _
            "ess=""1"" /><Y>15;17;18;22;20</Y><SeriesLabel>series 7</SeriesLabel><DataTypes>Double" & _
            ";Double;Double;Double;Double</DataTypes></DataSeriesSerializer></DataSeriesCollect" & _
            "ion></DataSerializer><Polar>Degrees=True,PiRatioAnnotations=True,Start=0</Polar><" & _
            "Radar>Degrees=True,Filled=False,Start=0</Radar><Name>Group2</Name><Pie>OtherOffse" & _
            "t=0,Start=0</Pie><ShowOutline>True</ShowOutline><HiLoData>FillFalling=True,FillTr" & _
            "ansparent=True,FullWidth=False,ShowClose=True,ShowOpen=True</HiLoData><Bubble>Enc" & _
            "odingMethod=Diameter,MaximumSize=20,MinimumSize=5</Bubble><Stacked>False</Stacked>" & _
            "<ChartType>XYPlot</ChartType><Bar>ClusterOverlap=0,ClusterWidth=50</Bar></ChartGr" & _
            "oup></ChartGroupsCollection></Chart2DPropBag>"
        Me.Size = New System.Drawing.Size(512, 392)

        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub


    ''' <summary>
    ''' Any exception thrown while the base control paints is discarded, so painting failures do not
    ''' reach the form.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Try
            MyBase.OnPaint(e)
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Uses KeyUp so each key release moves the roller once.
    ''' </summary>
    Private Sub RoChart_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try
            If CurrentUtil = eUtil.Roller Then
                ' With Shift held, the arrows pass a step of 10 to MoveRoller. The check uses
                ' KeyCode, so other modifiers held with Shift still count.
                If e.Shift Then
                    If e.KeyCode = Keys.Left Then MoveRoller(-10)
                    If e.KeyCode = Keys.Right Then MoveRoller(10)
                Else
                    ' Without Shift, KeyData must be exactly the arrow with no modifier, so Ctrl
                    ' or Alt with an arrow does nothing and a step of 1 is passed.
                    If e.KeyData = Keys.Left Then MoveRoller(-1)
                    If e.KeyData = Keys.Right Then MoveRoller(1)
                End If
            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Lets Escape cancel an add-label or attach-label click before it is placed.
    ''' </summary>
    Private Sub RoChart_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            If ClickEventMode = eClickEvent.AddLabel Or ClickEventMode = eClickEvent.AttachLabel Then
                If e.KeyChar = Chr(27) Then                         'ESC
                    ClickEventMode = eClickEvent.SelectGraph
                    NumberOfUserLabels -= 1
                    ' Removes the last label in the collection, so the label being placed must be
                    ' the last one added. On an empty collection RemoveAt(-1) throws, and the
                    ' Catch reports that exception.
                    Me.ChartLabels.LabelsCollection.RemoveAt(Me.ChartLabels.LabelsCollection.Count - 1)
                    Me.Cursor = Cursors.Default
                    ' -1 clears both selections.
                    SelectedGraph = -1
                    SelectedLabel = -1
                End If
            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)

        End Try
    End Sub
End Class

''' <summary>
''' Per-graph state: the Y axis it is drawn on, its visibility mode, its text, and a horizontal
''' offset.
''' </summary>
Public Class GraphSettings
    ''' <summary>
    ''' none is the default (0) value, separate from the explicit Unvisible and Visible states.
    ''' </summary>
    Public Enum eVisibleState
        none
        Unvisible
        Visible
        ExclusiveVisible
    End Enum

    Public YAxis As Integer
    Public YAxisIsSwitched As Boolean
    Public SeriesIndex As Integer
    Public VisibleState As eVisibleState
    Public IsSelected As Boolean
    Public Description As String
    Public Name As String
    Public Unit As String
    Public XOffset As Double
End Class

''' <summary>
''' Low and high limits for three alarm priorities, each with its own enabled flag, plus the series
''' the zones belong to and the axis they are drawn on.
''' </summary>
Public Class AlarmZoneSettings
    Public AlarmZonesEnabled As Boolean
    Public AlarmZonesSerieIndex As Integer
    Public AlarmZonesOnY2Axis As Boolean
    Public LowPrioColor As Color
    Public MidPrioColor As Color
    Public HighPrioColor As Color
    Public LowPrioLowZoneEnabled As Boolean
    Public LowPrioHighZoneEnabled As Boolean
    Public MidPrioLowZoneEnabled As Boolean
    Public MidPrioHighZoneEnabled As Boolean
    Public HighPrioLowZoneEnabled As Boolean
    Public HighPrioHighZoneEnabled As Boolean
    Public LowPrioLowZoneLimit As Single
    Public LowPrioHighZoneLimit As Single
    Public MidPrioLowZoneLimit As Single
    Public MidPrioHighZoneLimit As Single
    Public HighPrioLowZoneLimit As Single
    Public HighPrioHighZoneLimit As Single

    Sub New()
    End Sub

    ''' <summary>
    ''' Clears only the enabled flags. Limits and colours are kept, so zones can be re-enabled with
    ''' their old values.
    ''' </summary>
    Sub HideAll()
        LowPrioLowZoneEnabled = False
        LowPrioHighZoneEnabled = False
        MidPrioLowZoneEnabled = False
        MidPrioHighZoneEnabled = False
        HighPrioLowZoneEnabled = False
        HighPrioHighZoneEnabled = False
    End Sub

    ''' <summary>
    ''' Uses Or, so all six flags are evaluated. The result is True if at least one zone is enabled.
    ''' </summary>
    Function IsAnyEnabled() As Boolean
        IsAnyEnabled = _
            LowPrioLowZoneEnabled Or LowPrioHighZoneEnabled Or _
            MidPrioLowZoneEnabled Or MidPrioHighZoneEnabled Or _
            HighPrioLowZoneEnabled Or HighPrioHighZoneEnabled
    End Function

    ''' <summary>
    ''' Minimum of the enabled low limits. Example: low-priority low at 10 and mid-priority low at
    ''' 5, with high disabled, gives 5.
    ''' </summary>
    Function LowestLowZoneValue() As Single
        ' Starting at Single.MaxValue makes any enabled limit smaller. If no low zone is enabled,
        ' Single.MaxValue is returned.
        LowestLowZoneValue = Single.MaxValue
        If (LowPrioLowZoneEnabled) Then
            LowestLowZoneValue = Math.Min(LowestLowZoneValue, LowPrioLowZoneLimit)
        End If
        If (MidPrioLowZoneEnabled) Then
            LowestLowZoneValue = Math.Min(LowestLowZoneValue, MidPrioLowZoneLimit)
        End If
        If (HighPrioLowZoneEnabled) Then
            LowestLowZoneValue = Math.Min(LowestLowZoneValue, HighPrioLowZoneLimit)
        End If
    End Function

    ''' <summary>
    ''' Mirror of LowestLowZoneValue. It returns the largest enabled high limit, or Single.MinValue
    ''' when no high zone is enabled.
    ''' </summary>
    Function HighestHighZoneValue() As Single
        HighestHighZoneValue = Single.MinValue
        If (LowPrioHighZoneEnabled) Then
            HighestHighZoneValue = Math.Max(HighestHighZoneValue, LowPrioHighZoneLimit)
        End If
        If (MidPrioHighZoneEnabled) Then
            HighestHighZoneValue = Math.Max(HighestHighZoneValue, MidPrioHighZoneLimit)
        End If
        If (HighPrioHighZoneEnabled) Then
            HighestHighZoneValue = Math.Max(HighestHighZoneValue, HighPrioHighZoneLimit)
        End If
    End Function
End Class
End Namespace

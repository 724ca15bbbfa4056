' Configures a C1Chart-derived chart control. It holds the zoom state object, hidden text boxes
' for editing labels and Y scales, a rescale timer and the context menu items, and it exposes
' properties that read the zoom history and switch the active mouse tool. The Mode constructor
' fills a 24-entry graph style palette, sets the selection, zoom rectangle and roller line styles,
' the menu texts and the chart's look, empties both chart groups, the labels and the alarm zones,
' and picks the starting tool from the working mode. Tool changes go through Util, whose setter
' first undoes the roller or magnifier state of the old tool and then applies the new one.
' GridAlign chooses which Y axis carries the major grid.
Imports Microsoft.VisualBasic.ControlChars
Imports System.Runtime.InteropServices
Imports System.Resources
Imports System.ComponentModel

Imports C1.Win.C1Chart

Namespace RoChart
Partial Public Class RoChart
    Inherits C1Chart

#Region " Declarations "
    ' Zoom
    Private Zoom As New clZoom

    ' label-editor
    ''' <summary>
    ''' Declared WithEvents, so Handles clauses follow whatever instance is assigned here; replacing
    ''' the object moves the handlers with it.
    ''' </summary>
    Private WithEvents txtLabelEditor As New TextBox

    ' GraphSettings
    Private GraphSettings1() As GraphSettings = New GraphSettings(0) {}

    ''' <summary>
    ''' Declared WithEvents like the label editor; the Mode constructor keeps them hidden and adds
    ''' them to the chart's Controls, so they are child controls that can be shown over the chart.
    ''' </summary>
    Private WithEvents txtScaleY1Min As New TextBox
    Private WithEvents txtScaleY1Max As New TextBox
    ''' <summary>
    ''' Created with the control and declared WithEvents, so its Tick can be handled through a
    ''' Handles clause.
    ''' </summary>
    Private WithEvents tmrReScaleTimer As New Timer
#End Region

#Region " Interface "
    ''' <summary>
    ''' Both view counts are read straight from the Zoom object; this class keeps no copy of the
    ''' zoom history.
    ''' </summary>
    Public ReadOnly Property PreviousViewCount() As Integer
        Get
            Return Zoom.PreviousViewCount
        End Get
    End Property

    Public ReadOnly Property NextViewCount() As Integer
        Get
            Return Zoom.NextViewCount()
        End Get
    End Property

    ''' <summary>
    ''' True whenever Zoom reports that the current view is not its default view.
    ''' </summary>
    Public ReadOnly Property IsZoomed() As Boolean
        Get
            Return Not Zoom.DefaultView
        End Get
    End Property

    ''' <summary>
    ''' The setter works in two phases: first it leaves the old tool, then it enters the new one.
    ''' Leaving the roller hides it and resets CurrentUtil to None before the magnifier check;
    ''' leaving the magnifier reattaches ContextMenu1. Any value other than Selector, Magnifier,
    ''' Roller or Measure falls through to None with the default cursor. Example: going from
    ''' Magnifier to Roller restores the context menu, then sets Roller and calls ShowRoller.
    ''' </summary>
    <Description("Werkzeug auswählen")> _
    Public Property Util() As eUtil
        Get
            Return CurrentUtil
        End Get
        Set(ByVal Value As eUtil)
            ' Setting the same value again is not skipped: Roller to Roller hides the roller here
            ' and shows it again below.
            If (CurrentUtil = eUtil.Roller) Then
                CurrentUtil = eUtil.None
                HideRoller()
            End If

            If (CurrentUtil = eUtil.Magnifier) Then
                Me.ContextMenu = ContextMenu1       ' Kontextmenü anzeigen
            End If

            If (Value = eUtil.Selector) Then
                CurrentUtil = eUtil.Selector
            ElseIf (Value = eUtil.Magnifier) Then
                CurrentUtil = eUtil.Magnifier
                ' The context menu stays detached while the magnifier is active, and the check
                ' above reattaches it when another tool is chosen.
                Me.ContextMenu = Nothing
                ' Cursor(Type, String) loads the cursor from a manifest resource named
                ' "LupeIn.cur" in the namespace of this control's type.
                Me.Cursor = New Cursor(Me.GetType(), "LupeIn.cur")
            ElseIf (Value = eUtil.Roller) Then
                CurrentUtil = eUtil.Roller
                ShowRoller()                        ' auch neu zeichnen
            ElseIf (Value = eUtil.Measure) Then
                CurrentUtil = eUtil.Measure
            Else
                CurrentUtil = eUtil.None
                Me.Cursor = Cursors.Default
            End If
        End Set
    End Property
#End Region

#Region " ctor... "
    ''' <summary>
    ''' Unlike the Mode overload, this constructor only creates the alarm zone settings. It sets no
    ''' graph styles, menu texts or tool state, does not add the editor text boxes to Controls, and
    ''' catches nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        m_AlarmZoneSettings = New AlarmZoneSettings()
    End Sub

    ' Initialisierungen...
    Public Sub New(ByVal Mode As eWorkingMode)
        MyBase.New()

        ' A failure here is reported through RoChartException instead of propagating. The object
        ' is still constructed, possibly only partly set up.
        Try
            m_AlarmZoneSettings = New AlarmZoneSettings()

            ' GraphStyle(23) allocates 24 slots, indices 0 to 23. Each index from 0 to 23 except
            ' 16 is written by literal, and one more slot is written through SELECT_GRAPH_DIST.
            ' Every written slot gets a color, a solid line and no symbol, and among the literal
            ' indices only 3 and 6 get thickness 2.
            Settings.GraphStyle = New RoChart.GraphStyle(23) {}

            Settings.GraphStyle(0).Color = System.Drawing.Color.Blue
            Settings.GraphStyle(0).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(0).Thickness = CType(1, Short)
            Settings.GraphStyle(0).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(1).Color = System.Drawing.Color.Red
            Settings.GraphStyle(1).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(1).Thickness = CType(1, Short)
            Settings.GraphStyle(1).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(2).Color = System.Drawing.Color.Green
            Settings.GraphStyle(2).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(2).Thickness = CType(1, Short)
            Settings.GraphStyle(2).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(3).Color = System.Drawing.Color.DarkBlue
            Settings.GraphStyle(3).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(3).Thickness = CType(2, Short)
            Settings.GraphStyle(3).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(4).Color = System.Drawing.Color.DarkRed
            Settings.GraphStyle(4).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(4).Thickness = CType(1, Short)
            Settings.GraphStyle(4).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(5).Color = System.Drawing.Color.DarkGreen
            Settings.GraphStyle(5).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(5).Thickness = CType(1, Short)
            Settings.GraphStyle(5).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(6).Color = System.Drawing.Color.Black
            Settings.GraphStyle(6).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(6).Thickness = CType(2, Short)
            Settings.GraphStyle(6).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(7).Color = System.Drawing.Color.BlueViolet
            Settings.GraphStyle(7).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(7).Thickness = CType(1, Short)
            Settings.GraphStyle(7).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(8).Color = System.Drawing.Color.Aqua
            Settings.GraphStyle(8).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(8).Thickness = CType(1, Short)
            Settings.GraphStyle(8).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(9).Color = System.Drawing.Color.Brown
            Settings.GraphStyle(9).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(9).Thickness = CType(1, Short)
            Settings.GraphStyle(9).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(10).Color = System.Drawing.Color.Chocolate
            Settings.GraphStyle(10).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(10).Thickness = CType(1, Short)
            Settings.GraphStyle(10).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(11).Color = System.Drawing.Color.Coral
            Settings.GraphStyle(11).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(11).Thickness = CType(1, Short)
            Settings.GraphStyle(11).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(12).Color = System.Drawing.Color.DarkCyan
            Settings.GraphStyle(12).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(12).Thickness = CType(1, Short)
            Settings.GraphStyle(12).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(13).Color = System.Drawing.Color.DarkKhaki
            Settings.GraphStyle(13).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(13).Thickness = CType(1, Short)
            Settings.GraphStyle(13).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(14).Color = System.Drawing.Color.DarkGoldenrod
            Settings.GraphStyle(14).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(14).Thickness = CType(1, Short)
            Settings.GraphStyle(14).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(15).Color = System.Drawing.Color.DarkMagenta
            Settings.GraphStyle(15).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(15).Thickness = CType(1, Short)
            Settings.GraphStyle(15).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            ' This slot is addressed through the SELECT_GRAPH_DIST constant rather than a literal,
            ' so changing that constant moves the dark olive style to another index; the constant
            ' must stay within 0 to 23 or the assignment fails.
            Settings.GraphStyle(SELECT_GRAPH_DIST).Color = System.Drawing.Color.DarkOliveGreen
            Settings.GraphStyle(SELECT_GRAPH_DIST).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(SELECT_GRAPH_DIST).Thickness = CType(1, Short)
            Settings.GraphStyle(SELECT_GRAPH_DIST).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(17).Color = System.Drawing.Color.DarkOrange
            Settings.GraphStyle(17).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(17).Thickness = CType(1, Short)
            Settings.GraphStyle(17).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(18).Color = System.Drawing.Color.DarkSalmon
            Settings.GraphStyle(18).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(18).Thickness = CType(1, Short)
            Settings.GraphStyle(18).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(19).Color = System.Drawing.Color.DarkSlateGray
            Settings.GraphStyle(19).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(19).Thickness = CType(1, Short)
            Settings.GraphStyle(19).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(20).Color = System.Drawing.Color.DarkViolet
            Settings.GraphStyle(20).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(20).Thickness = CType(1, Short)
            Settings.GraphStyle(20).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(21).Color = System.Drawing.Color.DeepPink
            Settings.GraphStyle(21).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(21).Thickness = CType(1, Short)
            Settings.GraphStyle(21).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(22).Color = System.Drawing.Color.Olive
            Settings.GraphStyle(22).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(22).Thickness = CType(1, Short)
            Settings.GraphStyle(22).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None
            Settings.GraphStyle(23).Color = System.Drawing.Color.Tomato
            Settings.GraphStyle(23).LineStyle = C1.Win.C1Chart.LinePatternEnum.Solid
            Settings.GraphStyle(23).Thickness = CType(1, Short)
            Settings.GraphStyle(23).Symbol = C1.Win.C1Chart.SymbolShapeEnum.None


            ' ...Selected Coloring (Graph)
            Settings.SelectedStyle.Color = System.Drawing.Color.Yellow
            ' SelectedStyle, RectangleStyle and RollerStyle are what the SelectedGraphStyle,
            ' ZoomRectangleStyle and RollerStyle properties below read and write.
            Settings.SelectedStyle.Style = System.Drawing.Drawing2D.DashStyle.Solid
            Settings.SelectedStyle.Width = 2

            ' ... Zoom Rectangle Style
            Settings.RectangleStyle.Color = System.Drawing.Color.Black
            Settings.RectangleStyle.Style = System.Drawing.Drawing2D.DashStyle.Dash
            Settings.RectangleStyle.Width = 1

            ' ... Roller Style
            Settings.RollerStyle.Color = System.Drawing.Color.Black
            Settings.RollerStyle.Width = 1
            Settings.RollerStyle.Style = System.Drawing.Drawing2D.DashStyle.Solid

            ' ...Chart-Texts
            Txt.txtAddLabel = "xAdd Label"
            Txt.txtAttachLabel = "xAttach Label"
            Txt.txtDefaultView = "xDefault View"
            Txt.txtDeleteLabel = "xDelete Label"
            Txt.txtEditLabel = "xEdit Label"
            Txt.txtLabelDefaultText = "x{Enter Your Text}"
            Txt.txtShowAlarmZone = "xShow Alarmzone"
            Txt.txtShowAll = "xShow All"
            Txt.txtShowExclusive = "xShow Exclusive"
            Txt.txtShowGraph = "xShow Graph"
            Txt.txtShowRoller = "xShow Roller"

            ' The menu is attached at construction; the Util setter removes it while the magnifier
            ' is active.
            Me.ContextMenu = ContextMenu1                       ' Kontextmenü anzeigen
            Me.ChartArea.PlotArea.BackColor = System.Drawing.Color.WhiteSmoke
            Me.BackColor = System.Drawing.Color.Gainsboro
            Me.ChartArea.AxisY.AutoMajor = True
            Me.ChartArea.AxisY.GridMajor.Visible = True
            Me.ChartArea.AxisY.GridMajor.Color = System.Drawing.Color.LightGray
            Me.Legend.Visible = True
            Me.Header.Visible = False
            Me.Footer.Visible = False

            ' Kanäle hardcoded
            Me.ChartGroups.Group0.ChartData.SeriesList.Clear()
            ' Both groups are emptied, along with labels and alarm zones, so SeriesCount starts at
            ' 0.
            Me.ChartGroups.Group1.ChartData.SeriesList.Clear()
            Me.ChartLabels.LabelsCollection.Clear()
            Me.ChartArea.PlotArea.AlarmZones.Clear()

            WorkingMode = Mode
            ' Online mode starts with no tool and any other mode with the selector. CurrentUtil is
            ' set directly, so none of the Util setter's roller, menu or cursor changes run.
            If (WorkingMode = eWorkingMode.OnlineMode) Then
                CurrentUtil = eUtil.None
            Else
                CurrentUtil = eUtil.Selector
            End If
            ZoomStatus = eDrawRectangle.INACTIVE
            ClickEventMode = eClickEvent.SelectGraph
            ' -1 means that no graph and no label is selected.
            SelectedGraph = -1

            SelectedLabel = -1

            ' The editors are hidden before they are added to Controls, so they do not appear
            ' until code shows them.
            txtLabelEditor.Visible = False
            txtScaleY1Max.Visible = False
            txtScaleY1Min.Visible = False

            ' label-editor
            Me.Controls.Add(Me.txtLabelEditor)
            Me.Controls.Add(Me.txtScaleY1Max)
            Me.Controls.Add(Me.txtScaleY1Min)

            ' 2.8.3.16126
            Me.ChartGroups.Group0.ChartData.Hole = Single.MaxValue
            ' C1Chart treats data values equal to Hole as missing points, so a Single.MaxValue in
            ' either group's data becomes a gap instead of being plotted.
            Me.ChartGroups.Group1.ChartData.Hole = Single.MaxValue


        Catch ex As Exception
            ' Only the message and the stack trace leave the constructor; the exception object and
            ' its type are not passed on.
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region " Eigenschaften "
    ' Properties
    <Description("Grid an Y oder Y2 Achse ausrichten")> _
    Public Property GridAlign() As Integer
        Get
            ' Returns the stored 0 or 1, not the value last assigned.
            Return YGridAlign
        End Get
        Set(ByVal Value As Integer)
            ' Any positive value selects AxisY2 and is stored as 1; zero or a negative value
            ' selects AxisY and is stored as 0, so 5 gives 1 and -3 gives 0. The chosen axis is
            ' made visible with automatic major units and a grid. Only the other axis's grid is
            ' switched off; that axis stays visible or hidden as it was.
            If (Value > 0) Then
                YGridAlign = 1

                Me.ChartArea.AxisY2.AutoMajor = True
                Me.ChartArea.AxisY2.GridMajor.Visible = True
                Me.ChartArea.AxisY2.Visible = True
                Me.ChartArea.AxisY.GridMajor.Visible = False
            Else                                        ' Normal
                YGridAlign = 0

                Me.ChartArea.AxisY.AutoMajor = True
                Me.ChartArea.AxisY.GridMajor.Visible = True     ' ggf. Param.
                Me.ChartArea.AxisY.Visible = True
                Me.ChartArea.AxisY2.GridMajor.Visible = False
            End If
            ' Refresh repaints at once, so the grid change shows without waiting for a data
            ' change.
            Me.Refresh()
        End Set
    End Property

    ' Rollbalken
    <Description("Eigenschaften des Rollbalkens")> _
    Public Property RollerStyle() As LineStyle      ' Eigenschaften des Rollbalkens
        Get
            ' Reads and writes go straight to Settings and nothing is redrawn here, so a new style
            ' shows on the next paint.
            Return Settings.RollerStyle
        End Get
        Set(ByVal Value As LineStyle)
            Settings.RollerStyle = Value
        End Set
    End Property

    ' selektierter Graph
    <Description("Eigenschaften des Selektierten Graphen")> _
    Public Property SelectedGraphStyle() As LineStyle
        Get
            Return Settings.SelectedStyle
        End Get
        Set(ByVal Value As LineStyle)
            Settings.SelectedStyle = Value
        End Set
    End Property

    ' Zoom Rectangle
    <Description("Eigenschaften des Zoom Fensters")> _
    Public Property ZoomRectangleStyle() As LineStyle
        Get
            Return Settings.RectangleStyle
        End Get
        Set(ByVal Value As LineStyle)
            Settings.RectangleStyle = Value
        End Set
    End Property


    ''' <summary>
    ''' Read-only: callers change the settings object itself, which both constructors create.
    ''' </summary>
    Public ReadOnly Property AlarmZoneSettings() As AlarmZoneSettings
        Get
            Return m_AlarmZoneSettings
        End Get
    End Property

    ''' <summary>
    ''' ColorOffset, HideYAxisText, ZoomXOnly and ContextMenuStripDisabled are plain stored values.
    ''' Their setters neither redraw nor validate, so a change has an effect only when other code
    ''' reads the value.
    ''' </summary>
    Public Property ColorOffset() As Integer
        Get
            Return _ColorOffset
        End Get
        Set(ByVal Value As Integer)
            _ColorOffset = Value
        End Set
    End Property

    Public Property HideYAxisText() As Boolean
        Get
            Return _HideYAxisText
        End Get
        Set(ByVal Value As Boolean)
            _HideYAxisText = value
        End Set
    End Property

    ''' <summary>
    ''' Adds the series counts of Group0 and Group1; for example, 3 and 2 give 5.
    ''' </summary>
    Public ReadOnly Property SeriesCount() As Integer
        Get
            Dim series0Count As Integer = Me.ChartGroups.Group0.ChartData.SeriesList.Count()
            Dim series1Count As Integer = Me.ChartGroups.Group1.ChartData.SeriesList.Count()

            Return series0Count + series1Count
        End Get
    End Property

    Private _ZoomXOnly As Boolean = False
    Public Property ZoomXOnly() As Boolean
        Get
            Return _ZoomXOnly
        End Get
        Set(ByVal Value As Boolean)
            _ZoomXOnly = Value
        End Set
    End Property

    Private _ContextMenuStripDisabled As Boolean = False
    Public Property ContextMenuStripDisabled() As Boolean
        Get
            Return _ContextMenuStripDisabled
        End Get
        Set(ByVal Value As Boolean)
            _ContextMenuStripDisabled = Value
        End Set
    End Property
#End Region

#Region " eigene Membervariable "
    ''' <summary>
    ''' Each menu item is declared WithEvents so its Click can be handled through a Handles clause.
    ''' </summary>
    Private WithEvents ContextMenu1 As New ContextMenu
    Private WithEvents MenuItemHideGraph As New MenuItem
    Private WithEvents MenuItemShowExclusive As New MenuItem
    Private WithEvents MenuItemShowAll As New MenuItem
    Private WithEvents MenuItemShowRoller As New MenuItem
    Private WithEvents MenuItemDefaultView As New MenuItem
    Private WithEvents MenuItemShowAlarm As New MenuItem          ' 1.2.0.11257
    Private WithEvents MenuItemAddLabel As New MenuItem
    Private WithEvents MenuItemAttachLabel As New MenuItem
    Private WithEvents MenuItemEditLabel As New MenuItem
    Private WithEvents MenuItemDeleteLabel As New MenuItem
    Private WithEvents MenuItemLabelOrientation As New MenuItem
    Private WithEvents MenuItemLabelNorth As New MenuItem
    Private WithEvents MenuItemLabelNorthEast As New MenuItem
    Private WithEvents MenuItemLabelEast As New MenuItem
    ''' <summary>
    ''' These five items are Friend rather than Private, so, unlike the items above, other code in
    ''' the same assembly can reach them.
    ''' </summary>
    Friend WithEvents MenuItemLabelSouthEast As New MenuItem
    Friend WithEvents MenuItemLabelSouth As New MenuItem
    Friend WithEvents MenuItemLabelSouthWest As New MenuItem
    Friend WithEvents MenuItemLabelWest As New MenuItem
    Friend WithEvents MenuItemLabelNorthWest As New MenuItem
#End Region

End Class
End Namespace

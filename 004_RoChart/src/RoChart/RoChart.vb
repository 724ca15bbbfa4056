Option Explicit On 

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace RoChart

<LicenseProvider(GetType(LicenseProvider))> _
Partial Public Class RoChart
    Inherits C1.Win.C1Chart.C1Chart

#Region "Declarations"
    Public Event RoChartException As RoChartExceptionEventHandler
    Public Event LabelChanged As EventHandler(Of LabelChangedEventArgs)
    Public Event AlarmZoneShowClick As AlarmZoneShowClickEventHandler

    ''' <summary>
    ''' Event raised immediatly after zoom change.
    ''' </summary>
    ''' <remarks>
    ''' Helps in syncing several RoChart controls with similar Time Axis settings.
    ''' </remarks>
    Public Event Zoomed As EventHandler(Of ZoomEventArgs)

    ''' <summary>
    ''' Raised on mouse up of roller tail.
    ''' </summary>
    Public Event RollerMoved As EventHandler(Of RollerMovedEventArgs)

    Public Event ChartSelected As EventHandler(Of ChartSelectedEventArgs)

    ''' <summary>
    ''' Uses plain EventHandler and carries no scale values, so handlers must read the new scale
    ''' from the control itself.
    ''' </summary>
    Public Event ManualScaleChanged As EventHandler

    Private XPos1 As Integer
    Private YPos1 As Integer
    Private XPos2 As Integer
    Private YPos2 As Integer
    Private ZoomStatus As eDrawRectangle
    Private RollerXPos As Integer
    Private RollerXPosDobule As Double
    Private SelectedGraph As Integer
    Private ClickEventMode As eClickEvent

    Private YGridAlign As Integer

    Private Zoom As clZoom
    Private CurrentUtil As eUtil
    Private sOriginalData() As tsPointData

#Region "Public variables"
    ''' <summary>
    ''' A plain public field: assigning it raises no event and runs no check, so the chart sees the
    ''' change only when it next reads it.
    ''' </summary>
    Public WorkingMode As eWorkingMode
#End Region

#Region "Private variables"
    ''' <summary>
    ''' Declared WithEvents, so Handles clauses follow whatever instance is assigned here; replacing
    ''' the object moves the handlers with it.
    ''' </summary>
    Private WithEvents txtLabelEditor As System.Windows.Forms.TextBox

    'Labels
    Private NumberOfUserLabels As Integer
    Private SelectedLabel As Integer


#Region "Source for charts data"
    ''' <summary>
    ''' Also a public field, so callers can replace it at any time without the chart being told.
    ''' </summary>
    Public Settings As tsChartStyle
    Private GraphSettings1() As GraphSettings
#End Region

    Private Txt As tsChartText

#Region "Alarm zones"
    ''' <summary>
    ''' Keyed by zone, so each alarm zone holds at most one limit value.
    ''' </summary>
    Private ZoneLimits As Dictionary(Of C1.Win.C1Chart.AlarmZone, Single)

    Private ZoneLabels As List(Of C1.Win.C1Chart.Label)
#End Region

#Region "Yaxis Auto Range"
    Dim WithEvents txtScaleY1Min As System.Windows.Forms.TextBox
    Dim WithEvents txtScaleY1Max As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A Forms timer ticks on the UI thread, so its handler can touch the text boxes and chart
    ''' without Invoke.
    ''' </summary>
    Dim WithEvents tmrReScaleTimer As Windows.Forms.Timer
#End Region


#Region "Right click menu"
    Private WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Private WithEvents MenuItemHideGraph As System.Windows.Forms.MenuItem
    Private WithEvents MenuItemShowExclusive As System.Windows.Forms.MenuItem
    Private WithEvents MenuItemShowAll As System.Windows.Forms.MenuItem
    Private WithEvents MenuItemShowRoller As System.Windows.Forms.MenuItem
    Private WithEvents MenuItemDefaultView As System.Windows.Forms.MenuItem
    Private WithEvents MenuItemShowAlarm As System.Windows.Forms.MenuItem
    Private WithEvents MenuItemAddLabel As System.Windows.Forms.MenuItem
    Private WithEvents MenuItemAttachLabel As System.Windows.Forms.MenuItem
    Private WithEvents MenuItemEditLabel As System.Windows.Forms.MenuItem
    Private WithEvents MenuItemDeleteLabel As System.Windows.Forms.MenuItem
    Private WithEvents MenuItemLabelOrientation As System.Windows.Forms.MenuItem
    Private WithEvents MenuItemLabelNorth As System.Windows.Forms.MenuItem
    Private WithEvents MenuItemLabelNorthEast As System.Windows.Forms.MenuItem
    Private WithEvents MenuItemLabelEast As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' From here on the menu items are Friend, so other code in this assembly can reach them,
    ''' unlike the Private items above.
    ''' </summary>
    Friend WithEvents MenuItemLabelSouthEast As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemLabelSouth As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemLabelSouthWest As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemLabelWest As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemLabelNorthWest As System.Windows.Forms.MenuItem

#End Region

    Private Const SELECT_GRAPH_DIST As Integer = 16

#Region "I-Beam #44 autozones"
    Private m_AlarmZoneSettings As AlarmZoneSettings
#End Region

#Region " Properties "

#Region "ColorOffset"
    Private _ColorOffset As Integer
#End Region

#Region "HideYAxisText"
    Private _HideYAxisText As Boolean
#End Region

#Region "ZoomXOnly"
    Private _ZoomXOnly As Boolean
#End Region

#Region "ContextMenuStripDisabled"
    Private _ContextMenuStripDisabled As Boolean
#End Region

#End Region

#End Region

#End Region
End Class

End Namespace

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
    ''' <summary>
    ''' Index of the selected curve, -1 when none.
    ''' </summary>
    Private SelectedGraph As Integer
    ''' <summary>
    ''' Starts as SelectGraph in New(Mode).
    ''' </summary>
    Private ClickEventMode As eClickEvent

    Private YGridAlign As Integer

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
    ' txtLabelEditor is declared with its initialiser in RoChart.8.vb.

    'Labels
    Private NumberOfUserLabels As Integer
    Private SelectedLabel As Integer


#Region "Source for charts data"
    ''' <summary>
    ''' Also a public field, so callers can replace it at any time without the chart being told.
    ''' </summary>
    Public Settings As tsChartStyle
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
    ' txtScaleY1Min, txtScaleY1Max and tmrReScaleTimer are declared with their initialisers in
    ' RoChart.8.vb.
#End Region


#Region "Right click menu"
    ' ContextMenu1 and its menu items are declared with their initialisers in RoChart.8.vb.

#End Region

    ''' <summary>
    ''' Also used as style index 16 in the constructor. Changing it changes which curve colour slot
    ''' is filled.
    ''' </summary>
    Private Const SELECT_GRAPH_DIST As Integer = 16

#Region "Autozones"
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
    ' _ZoomXOnly is declared with its initialiser in RoChart.8.vb.
#End Region

#Region "ContextMenuStripDisabled"
    ' _ContextMenuStripDisabled is declared with its initialiser in RoChart.8.vb.
#End Region

#End Region

#End Region

#End Region
End Class

End Namespace

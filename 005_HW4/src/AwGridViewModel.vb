' A display row for one measurement in a grid. It holds text fields plus status and trend values
' that the read-only image properties map to resources. Selected raises SelectedChaged only when
' the value actually changes.
Option Explicit On

Public Class AwGridViewModel

    Public Enum AwStatus
        Stopped
        Running
        Completed
        DwellPeriod
    End Enum

    Public Event SelectedChaged As EventHandler

    Private _Selected As Boolean
    Public Property Selected As Boolean
        Get
            Return _Selected
        End Get
        Set(value As Boolean)
            If value <> _Selected Then
                _Selected = value
                RaiseEvent SelectedChaged(Me, New EventArgs())
            End If
        End Set
    End Property

    Public Property Name As String
    Public Property Serial As String
    Public Property Humi As String
    Public Property Temp As String
    Public Property Time As String

    Public Property HumiResult As String
    Public Property TempResult As String

    Public Property Status As AwStatus

    Public ReadOnly Property StatusImage As Image
        Get
            ' The four branches cover every AwStatus value.
            If Status = AwStatus.Stopped Then
                Return My.Resources._Stop
            ElseIf Status = AwStatus.Running Then
                Return My.Resources.Gear
            ElseIf Status = AwStatus.Completed Then
                Return My.Resources.OK
            ElseIf Status = AwStatus.DwellPeriod Then
                Return My.Resources.hourglass
            End If
        End Get
    End Property

    Public Property HumiTrend As AWE.Trend
    ''' <summary>
    ''' Trend.Unchanged has no branch, so it returns Nothing, and Constant is shown with the Right
    ''' resource.
    ''' </summary>
    Public ReadOnly Property HumiTrendImage As Image
        Get
            If HumiTrend = AWE.Trend.None Then
                Return My.Resources.Empty
            ElseIf HumiTrend = AWE.Trend.Up Then
                Return My.Resources.Up
            ElseIf HumiTrend = AWE.Trend.Down Then
                Return My.Resources.Down
            ElseIf HumiTrend = AWE.Trend.Constant Then
                Return My.Resources.Right
            End If
        End Get
    End Property

    Public Property TempTrend As AWE.Trend
    ''' <summary>
    ''' Uses the same mapping as HumiTrendImage, including Nothing for Unchanged.
    ''' </summary>
    Public ReadOnly Property TempTrendImage As Image
        Get
            If TempTrend = AWE.Trend.None Then
                Return My.Resources.Empty
            ElseIf TempTrend = AWE.Trend.Up Then
                Return My.Resources.Up
            ElseIf TempTrend = AWE.Trend.Down Then
                Return My.Resources.Down
            ElseIf TempTrend = AWE.Trend.Constant Then
                Return My.Resources.Right
            End If
        End Get
    End Property

    Public Property ProbeIndex As Integer
    Public Property DeviceIndex As Integer

End Class

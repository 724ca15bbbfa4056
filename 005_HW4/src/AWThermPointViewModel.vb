' Holds the state of one measurement point for display: the raw readings and settings, plus
' separately stored display strings for several of the numeric values. Read-only image properties
' turn the Status and trend enums into resource images with Select Case. These images are
' recomputed on every read, so setting Status or a trend is enough to change the picture that is
' shown.
Imports HW4.AWE

Public Class AWThermPointViewModel

    Public Property Index As Integer
    Public Property Status As AwThermPointStatus
    Public Property Start As DateTime
    Public Property [End] As DateTime
    Public Property Duration As TimeSpan
    Public Property TempSetpoint As Single
    ''' <summary>
    ''' Nothing here ties the String properties to their Single counterparts, so whoever fills the
    ''' model must set both sides of each pair, or they will show different values.
    ''' </summary>
    Public Property TempSetpointString As String
    Public Property GuardTime As TimeSpan
    Public Property AwMode As AwThermAWMode
    Public Property MinTempStability As Single
    Public Property MinTempStabilityString As String
    Public Property MinHumiStability As Single
    Public Property MinHumiStabilityString As String
    Public Property Humi As Single
    Public Property HumiString As String
    Public Property HumiTrend As AWE.Trend
    Public Property Temp As Single
    Public Property TempString As String
    Public Property TempTrend As AWE.Trend
    Public Property AWResult As Single
    Public Property AWResultString As String


    ''' <summary>
    ''' WaitingTempStability and Processing share the gear image. Any status not listed falls back
    ''' to the stop image, the same one used for Waiting.
    ''' </summary>
    Public ReadOnly Property StatusImage() As Drawing.Image
        Get
            Select Case Status
                Case AwThermPointStatus.Waiting
                    Return My.Resources._Stop
                Case AwThermPointStatus.WaitingTempStability
                    Return My.Resources.Gear
                Case AwThermPointStatus.DwellTime
                    Return My.Resources.hourglass
                Case AwThermPointStatus.Processing
                    Return My.Resources.Gear
                Case AwThermPointStatus.Done
                    Return My.Resources.OK
                Case Else
                    Return My.Resources._Stop
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Constant and Unchanged both map to the right arrow, so the image cannot tell them apart.
    ''' Unlisted values show Empty, the same as None.
    ''' </summary>
    Public ReadOnly Property HumiTrendImage() As Drawing.Image
        Get
            Select Case HumiTrend
                Case Trend.None
                    Return My.Resources.Empty
                Case Trend.Up
                    Return My.Resources.Up
                Case Trend.Down
                    Return My.Resources.Down
                Case Trend.Constant
                    Return My.Resources.Right
                Case Trend.Unchanged
                    Return My.Resources.Right
                Case Else
                    Return My.Resources.Empty
            End Select
        End Get
    End Property
    ''' <summary>
    ''' This uses the same mapping as HumiTrendImage but reads TempTrend, so a change to one mapping
    ''' must be copied to the other to keep the two columns consistent.
    ''' </summary>
    Public ReadOnly Property TempTrendImage() As Drawing.Image
        Get
            Select Case TempTrend
                Case Trend.None
                    Return My.Resources.Empty
                Case Trend.Up
                    Return My.Resources.Up
                Case Trend.Down
                    Return My.Resources.Down
                Case Trend.Constant
                    Return My.Resources.Right
                Case Trend.Unchanged
                    Return My.Resources.Right
                Case Else
                    Return My.Resources.Empty
            End Select
        End Get
    End Property
End Class

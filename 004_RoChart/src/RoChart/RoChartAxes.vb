Namespace RoChart
Partial Public Class RoChart
    Inherits C1.Win.C1Chart.C1Chart

    ''' <summary>
    ''' Switches the right Y axis (AxisY2) off; its series stay as they are.
    ''' </summary>
    Public Sub HideY2Axis()
        Try
            Me.ChartArea.AxisY2.Visible = False
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the right Y axis (AxisY2) on again.
    ''' </summary>
    Public Sub ShowY2Axis()
        Try
            Me.ChartArea.AxisY2.Visible = True
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class
End Namespace

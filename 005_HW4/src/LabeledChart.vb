''' <summary>
''' A user control filled by a RoChart in log-file mode. At runtime, the constructor swaps the
''' designer's chart for one built from the given text data. It hides the header, footer and Y-axis
''' text, turns a colour offset of 13 into 0, and sends chart exceptions to Var.Event_Logg.
''' </summary>
Public Class LabeledChart
    Public Chart As RoChart.RoChart

    Public Sub New(ByVal lngData As RoChart.RoChart.tsChartText, ByVal colorOffset As Integer)

        If colorOffset = 13 Then colorOffset = 0
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Me.DesignMode = False Then
            Me.Controls.Remove(Chart)
            Chart = New RoChart.RoChart(RoChart.RoChart.eWorkingMode.LogFileMode, IniFile.StrViewData.ChartData, lngData)
            Chart.ColorOffset = colorOffset
            Chart.HideYAxisText = True
            Chart.Footer.Visible = False
            Chart.Header.Visible = False
            Chart.Dock = DockStyle.Fill
            Me.Controls.Add(Chart)
            Chart.BringToFront()
            AddHandler Chart.RoChartException, AddressOf Var.Event_Logg
        End If

    End Sub
End Class

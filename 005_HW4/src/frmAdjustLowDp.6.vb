' Plots low dew point readings for the selected probe against time and redraws whenever Timer2
' ticks or TrackBar1 is scrolled. UpdateMeasurementChart sets ChartMode from the Tag of the
' right-hand panel, takes the unit's timestamps, and gets matching values from GetMeasureValues,
' which reads ChartMode and SelectedProbeNumber, so ChartMode must be set before the values are
' fetched. It copies both arrays into the first chart series and fits the axes to the time window
' set by the trackbar. Both handlers log exceptions instead of letting them escape.
' CheckShowDisclaimer gates the adjustment behind a disclaimer dialog unless a stored setting
' hides it.
Option Strict Off
Option Explicit On

Imports IxlaVia

Partial Public Class frmAdjustLowDp
    Inherits MyBaseForm

    Delegate Sub IntegerDelegat(ByVal IntValue As Integer)

    Private Sub UpdateMeasurementChart()
        Dim iMinY As Single = Single.MaxValue
        Dim iMaxY As Single = Single.MinValue

        ' If the Tag matches neither name, ChartMode keeps whatever value it had before.
        If SplitContainer1.Panel2.Tag = "pnlHumiChart" Then
            ChartMode = 0
        End If
        If SplitContainer1.Panel2.Tag = "pnlHumiChart_2" Then
            ChartMode = 1
        End If

        ' Timestamps are OLE Automation dates stored as Double, which is why they are compared and
        ' scaled through ToOADate.
        Dim humiXdata As Double() = Var.StrMyUnitDB(INI_Index).MyDatumZeit.ToArray
        Dim humiYdata As Single() = GetMeasureValues()

        'non ho letto nessuna misurazione
        If humiXdata Is Nothing OrElse humiXdata.Length < 2 Then Exit Sub

        If humiYdata Is Nothing OrElse humiYdata.Length < 2 Then Exit Sub

        'carico su dataHumi_x  e su dataHumi_y
        Dim dataHumi_x As Double()
        Dim dataHumi_y As Single()
        dataHumi_x = humiXdata
        dataHumi_y = humiYdata

        'arrivo alle misurazioni per regolare lo zoom
        Dim DateChartMinimum As Date
        ' TrackBar1 gives the window length in minutes: a value of 30 starts the window 30 minutes
        ' before now.
        DateChartMinimum = Now.AddMinutes(TrackBar1.Value * -1)

        'carica la data per il  grafico
        Dim currChartSeries As C1.Win.C1Chart.ChartDataSeries

        ' Only the first series of group 0 is used, so both modes draw into the same line and only
        ' its colour differs.
        currChartSeries = RoChart1.ChartGroups.Group0.ChartData.SeriesList(0)
        'setto colori
        If ChartMode = 0 Then
            currChartSeries.LineStyle.Color = System.Drawing.Color.Blue 'LowDP 1
        Else
            currChartSeries.LineStyle.Color = System.Drawing.Color.Red 'LowDP 2
        End If


        currChartSeries.X.CopyDataIn(dataHumi_x)
        currChartSeries.Y.CopyDataIn(dataHumi_y)


        'recupera il valore min e max
        For i As Integer = 0 To (dataHumi_y.Length - 1)
            ' The loop walks the Y array but also indexes the X array, so X must have at least as
            ' many entries as Y. Points older than the window, or equal to Single.MaxValue, are
            ' still plotted but do not count toward the Y scale.
            If dataHumi_x(i) >= DateChartMinimum.ToOADate AndAlso dataHumi_y(i) <> Single.MaxValue Then
                If dataHumi_y(i) < iMinY Then
                    iMinY = dataHumi_y(i)
                End If
                If dataHumi_y(i) > iMaxY Then
                    iMaxY = dataHumi_y(i)
                End If
            End If
        Next

        ' This fails when no point is visible, so the Y axis keeps its last scale.
        If iMaxY >= iMinY Then

            Dim iMaxYSicurezza As Single = 100
            ' These ±100 bounds are assigned first and then replaced by whichever branch below
            ' runs.
            Dim iMinYSicurezza As Single = -100

            'controlla se min e max sono troppo vicini
            RoChart1.ChartArea.AxisY.Max = iMaxYSicurezza
            RoChart1.ChartArea.AxisY.Min = iMinYSicurezza

            'salva il massimo e minimo ma lascia un margine
            If (iMaxY - iMinY) >= 0.9 Then

                ' A spread of 0.9 or more gets a margin of one fortieth of the spread on each
                ' side: with min 10 and max 14 the margin is 0.1, so the axis runs from 9.9 to
                ' 14.1.
                RoChart1.ChartArea.AxisY.Min = iMinY - (((iMaxY - iMinY) / 40))
                RoChart1.ChartArea.AxisY.Max = iMaxY + (((iMaxY - iMinY) / 40))

            Else

                'no margin -> è stata calibrata bene quindi usa solo lo spazio neccessario
                RoChart1.ChartArea.AxisY.Min = System.Math.Round((iMaxY + iMinY) / 2, 1) - 0.5
                ' A narrower spread is centred on the midpoint, rounded to one decimal, and given
                ' a fixed 1-unit height: with min -40.2 and max -39.8 the midpoint is -40.0, so
                ' the axis runs from -40.5 to -39.5.
                RoChart1.ChartArea.AxisY.Max = System.Math.Round((iMaxY + iMinY) / 2, 1) + 0.5


            End If

        End If

        RoChart1.ChartArea.AxisX.Min = DateChartMinimum.ToOADate
        ' The right edge is the newest timestamp, not the current time, so the window's right side
        ' can sit before now.
        RoChart1.ChartArea.AxisX.Max = dataHumi_x(dataHumi_x.Length - 1)

        Me.lblChartSpan.Text = TrackBar1.Value & " " & LNG("$281min")


    End Sub

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try

            UpdateMeasurementChart()


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        Try
            UpdateMeasurementChart()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' In mode 0 every probe number from 0 to 6 reads the same series: MyF1Calc when communicating
    ''' via HCC, otherwise MyF1MW1. Mode 1 picks MyF1MW2 to MyF7MW2 by probe number. Any other probe
    ''' number leaves data as Nothing, and the chart update then exits.
    ''' </summary>
    Private Function GetMeasureValues() As Single()

        Dim data As Single()
        If ChartMode = 0 Then
            If Device.CommViaHCC Then
                If SelectedProbeNumber = 0 Then data = Var.StrMyUnitDB(INI_Index).MyF1Calc.ToArray
                If SelectedProbeNumber = 1 Then data = Var.StrMyUnitDB(INI_Index).MyF1Calc.ToArray
                If SelectedProbeNumber = 2 Then data = Var.StrMyUnitDB(INI_Index).MyF1Calc.ToArray
                If SelectedProbeNumber = 3 Then data = Var.StrMyUnitDB(INI_Index).MyF1Calc.ToArray
                If SelectedProbeNumber = 4 Then data = Var.StrMyUnitDB(INI_Index).MyF1Calc.ToArray
                If SelectedProbeNumber = 5 Then data = Var.StrMyUnitDB(INI_Index).MyF1Calc.ToArray
                If SelectedProbeNumber = 6 Then data = Var.StrMyUnitDB(INI_Index).MyF1Calc.ToArray
            Else
                If SelectedProbeNumber = 0 Then data = Var.StrMyUnitDB(INI_Index).MyF1MW1.ToArray
                If SelectedProbeNumber = 1 Then data = Var.StrMyUnitDB(INI_Index).MyF1MW1.ToArray
                If SelectedProbeNumber = 2 Then data = Var.StrMyUnitDB(INI_Index).MyF1MW1.ToArray
                If SelectedProbeNumber = 3 Then data = Var.StrMyUnitDB(INI_Index).MyF1MW1.ToArray
                If SelectedProbeNumber = 4 Then data = Var.StrMyUnitDB(INI_Index).MyF1MW1.ToArray
                If SelectedProbeNumber = 5 Then data = Var.StrMyUnitDB(INI_Index).MyF1MW1.ToArray
                If SelectedProbeNumber = 6 Then data = Var.StrMyUnitDB(INI_Index).MyF1MW1.ToArray
            End If

        Else
            If SelectedProbeNumber = 0 Then data = Var.StrMyUnitDB(INI_Index).MyF1MW2.ToArray
            If SelectedProbeNumber = 1 Then data = Var.StrMyUnitDB(INI_Index).MyF2MW2.ToArray
            If SelectedProbeNumber = 2 Then data = Var.StrMyUnitDB(INI_Index).MyF3MW2.ToArray
            If SelectedProbeNumber = 3 Then data = Var.StrMyUnitDB(INI_Index).MyF4MW2.ToArray
            If SelectedProbeNumber = 4 Then data = Var.StrMyUnitDB(INI_Index).MyF5MW2.ToArray
            If SelectedProbeNumber = 5 Then data = Var.StrMyUnitDB(INI_Index).MyF6MW2.ToArray
            If SelectedProbeNumber = 6 Then data = Var.StrMyUnitDB(INI_Index).MyF7MW2.ToArray

        End If

        Return data
    End Function


    ''' <summary>
    ''' Returns True without showing anything when the disclaimer is hidden. Otherwise it returns
    ''' whether the user pressed OK, and it saves the checkbox state whatever the result.
    ''' </summary>
    Private Function CheckShowDisclaimer() As Boolean
        If IniFile.StrHW4Set.HideLDPAdjustDisclaimer Then
            Return True
        Else
            Dim NewDisc As New diagLDPAdjustDisclaimer
            Dim result As DialogResult
            result = NewDisc.ShowDialog
            ' The checkbox is read before Dispose, because the dialog's controls are released
            ' after that call.
            IniFile.StrHW4Set.HideLDPAdjustDisclaimer = NewDisc.cbDisableDisc.Checked
            NewDisc.Dispose()
            Return (result = DialogResult.OK)
        End If
    End Function

End Class

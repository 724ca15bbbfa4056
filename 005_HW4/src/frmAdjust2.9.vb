' Selects which stored measurement series the adjustment form charts, and hides four of its
' labels. The choice depends on shared form state: ChartMode, SelectedProbeNumber and INI_Index
' must already be set before GetMeasureValues is called.
Imports C1.Win.C1Chart
Imports Microsoft.Win32
Partial Public Class frmAdjust2
    Inherits MyBaseForm

    ''' <summary>
    ''' Returns Nothing when SelectedProbeNumber is outside 0 to 6, because no branch assigns the
    ''' result in that case; callers must allow for this.
    ''' </summary>
    Private Function GetMeasureValues() As Single()
        ' ChartMode 0 reads the MW1 lists and any other mode reads the MW2 lists. For example,
        ' mode 1 with probe 2 gives MyF3MW2.
        If ChartMode = 0 Then
            If SelectedProbeNumber = 0 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF1MW1.ToArray()
            If SelectedProbeNumber = 1 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF2MW1.ToArray()
            If SelectedProbeNumber = 2 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF3MW1.ToArray()
            If SelectedProbeNumber = 3 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF4MW1.ToArray()
            If SelectedProbeNumber = 4 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF5MW1.ToArray()
            If SelectedProbeNumber = 5 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF6MW1.ToArray()
            If SelectedProbeNumber = 6 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF7MW1.ToArray()
        Else
            If SelectedProbeNumber = 0 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF1MW2.ToArray()
            If SelectedProbeNumber = 1 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF2MW2.ToArray()
            If SelectedProbeNumber = 2 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF3MW2.ToArray()
            If SelectedProbeNumber = 3 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF4MW2.ToArray()
            If SelectedProbeNumber = 4 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF5MW2.ToArray()
            If SelectedProbeNumber = 5 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF6MW2.ToArray()
            If SelectedProbeNumber = 6 Then GetMeasureValues = StrMyUnitDB(INI_Index).MyF7MW2.ToArray()
        End If
    End Function

    ''' <summary>
    ''' Hides the same four labels each time it is called; nothing here makes them visible again.
    ''' </summary>
    Private Sub HideSQSimModel()
        Me.Label100.Visible = False
        Me.Label67.Visible = False
        Me.Label68.Visible = False
        Me.Label77.Visible = False
    End Sub

    ''' <summary>
    ''' Delegate type for a method that takes one Integer and returns nothing.
    ''' </summary>
    Public Delegate Sub IntegerDelegat(ByVal IntValue As Integer)
End Class

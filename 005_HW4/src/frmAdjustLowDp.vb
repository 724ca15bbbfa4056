' Designer part of the form: it frees the form's component container on disposal and declares
' protected state fields that derived forms can reach.
Option Strict On
Imports IxlaVia.LowDp
Imports System.Math
Imports System.Threading
Imports RoChart.RoChart


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAdjustLowDp
    Inherits MyBaseForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are freed only on explicit disposal, not from a finalizer, and the container
        ' stays Nothing if the designer added none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs in both cases, after the components.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Protected OldFDAInfo As DeviceFDAInfo
    Protected Chart1 As C1.Win.C1Chart.C1Chart
    Protected IsFarenheit As Boolean
    Protected IsFrostPoint As Boolean
    Protected BeforeAdjustValue As String
    Protected AfterAdjustValue As String
    Protected ChartMode As Integer
End Class

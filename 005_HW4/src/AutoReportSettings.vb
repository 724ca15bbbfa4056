' A plain holder for automatic report settings and device and probe indexes; AwController stores
' the instance it receives.
Option Explicit On

Public Class AutoReportSettings

    Public Property AutoCreate As Boolean
    Public Property Created As Boolean
    Public Property Path As String
    Public Property Batch As String
    Public Property Product As String
    Public Property Comments As String
    Public Property DeviceIndex As Integer
    Public Property ProbeIndex As Integer

End Class

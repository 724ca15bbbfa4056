''' <summary>
''' Event arguments that tell a listener which dialog to open. The choice comes from device-level
''' and probe-level dialog kinds, and the constructor stores it through the settable RequestedDialog
''' property.
''' </summary>
Public Class DialogRequestEventArgs
    Inherits EventArgs
    Public Enum DialogType
        DeviceProperites
        DeviceLogging
        DeviceDownload
        DeviceAdjust

        ProbeProperties
        ProbeLogging
        ProbeAdjust
    End Enum

    Private m_RequestedDialog As DialogType
    Public Property RequestedDialog() As DialogType
        Get
            Return m_RequestedDialog
        End Get
        Set(ByVal Value As DialogType)
            m_RequestedDialog = Value
        End Set
    End Property

    Public Sub New(ByVal dialog As DialogType)
        RequestedDialog = dialog
    End Sub

End Class

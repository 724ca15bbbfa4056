' Exposes the form's alarm settings as a read-write property backed by the m_AlarmSettings field.
Imports HW4.DeviceSettings

Partial Public Class frmExtraMain
    Inherits System.Windows.Forms.Form

    Public Property AlarmSettings() As Alarm.AlarmSettings

        Get
            Return m_AlarmSettings

        End Get
        Set(ByVal value As Alarm.AlarmSettings)
            ' Stores the value without any validation.
            m_AlarmSettings = value
        End Set
    End Property

End Class

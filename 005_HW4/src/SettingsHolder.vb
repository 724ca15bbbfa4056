''' <summary>
''' Pairs a name with one FastConfigSettings instance.
''' </summary>
Public Class SettingsHolder
    Public Property Name As String
    Public Property Settings As FastConfigSettings

End Class

Partial Public Class frmAdjust

    Private Enum ePropertyMode
        Online
        Offline
    End Enum

    ''' <summary>
    ''' Device and docking-option data printed in the adjust protocol.
    ''' </summary>
    Private Structure stDeviceInfo
        Dim Typ As String
        Dim Description As String
        Dim Serial As String
        Dim Release As String
        Dim DockAvailable As Boolean
        Dim DockType As Command.eOptionType
        Dim DockSerial As String
        Dim DockRelease As String
    End Structure

End Class

Partial Public Class frmAlarmCard2

    ''' <summary>
    ''' Compared with Mode: Edit is the value of ePropertyMode.Online, the card read on load.
    ''' </summary>
    Private Enum eShow As Integer
        Edit = 0
    End Enum

End Class

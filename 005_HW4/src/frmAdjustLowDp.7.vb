Partial Public Class frmAdjustLowDp

    ''' <summary>
    ''' User events of the adjust dialog (the numbers of the user event list).
    ''' </summary>
    Private Enum eUSER_EVENT
        QualityAssProtocol = 264
        Adjust_Temp_Failure = 269
        Adjust_Temp_Succeed = 270
    End Enum

End Class

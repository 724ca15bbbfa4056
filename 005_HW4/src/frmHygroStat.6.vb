Partial Public Class frmHygroStat

    ''' <summary>
    ''' User events of the calibration protocol and of writing the settings (the numbers of the
    ''' user event list).
    ''' </summary>
    Private Enum eEVTCODE
        USER_PROTO_SYS_CALIBR = 264
        USER_PROTO_SYS_CALIBR_CHKSUM = 266
        USER_DEWPOINTS_1b_CHNAME = 267
    End Enum

End Class

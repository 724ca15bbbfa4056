Partial Public Class frmHM77

    ''' <summary>
    ''' User events of the configuration file (the numbers of the user event list).
    ''' </summary>
    Private Enum eUserEvtTask
        UNIT_Config_to_File = 264
        UNIT_Config_to_File_CSM = 266
    End Enum

End Class

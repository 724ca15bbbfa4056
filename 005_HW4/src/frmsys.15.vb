Partial Public Class frmsys

    ''' <summary>
    ''' Index in Properties.Probe of the HygroLog NT: probes 1-3 are 0-2, the option probes 3-6,
    ''' the digital input 7.
    ''' </summary>
    Private Enum eInput
        OPTION1 = 3
        OPTION2 = 4
        OPTION3 = 5
        OPTION4 = 6
        INPUT1 = 7
    End Enum

    ''' <summary>
    ''' Properties.LoggfileMode: 0 is cyclic logging, any other value alarm-triggered logging.
    ''' </summary>
    Private Enum eLOGGFILE_MODE
        CYCLE = 0
    End Enum

    ''' <summary>
    ''' Index in Properties.Relais.
    ''' </summary>
    Private Enum eRELAIS
        RELAIS1 = 0
        RELAIS2 = 1
    End Enum

End Class

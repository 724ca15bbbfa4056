''' <summary>
''' Enumeration of thermocouple measurement points classification status
''' </summary>
''' <remarks></remarks>
Public Enum AwThermPointStatus
    ''' <summary>
    ''' Values run 0 to 5 in this order, so an unset status is Standby.
    ''' </summary>
    Standby             'Awaiting connection to the pump
    WaitingTempStability  'Awaiting temperature stabilization
    Waiting             ' Inter measurement or inter process delay in course
    DwellTime           ' Inter measurement dwell or process time
    Processing          'Measurement or process in progress
    Done                'Measurement or process complete successfully
End Enum
''' <summary>
''' An unset mode defaults to AWQ.
''' </summary>
Public Enum AwThermAWMode
    AWQ
    AWE
End Enum

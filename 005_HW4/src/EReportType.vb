''' <summary>
''' Two report kinds with implicit values: SingleReport is 0 and CombinedReport is 1.
''' </summary>
Public Enum EReportType
    SingleReport
    CombinedReport
End Enum

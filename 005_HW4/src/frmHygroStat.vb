Partial Public Class frmHygroStat
    Inherits MyBaseForm

#Region "Declarations"
    ''' <summary>
    ''' Starts False, since Visual Basic initialises Boolean fields to False.
    ''' </summary>
    Private DeviceLock As Boolean
    Private DeviceData As tsIM_Config
    Private DeviceStatus As tsHygroStatStatus

#End Region
End Class

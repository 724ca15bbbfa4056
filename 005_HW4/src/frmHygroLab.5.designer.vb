Partial Class frmHygroLab
    Inherits HW4.MyBaseForm

    Private WithEvents Device As IxlaVia.HygroLab
    Private WithEvents ThreadWorker As System.ComponentModel.BackgroundWorker
End Class

Partial Class frmHygroLab
    Inherits MyBaseForm

End Class

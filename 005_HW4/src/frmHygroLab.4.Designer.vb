Partial Class frmHygroLab
    Inherits HW4.MyBaseForm

End Class

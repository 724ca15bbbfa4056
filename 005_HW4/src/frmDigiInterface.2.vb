Partial Public Class frmDigiInterface : Inherits MyBaseForm

#Region " Windows Form Designer generated code "

#End Region

End Class

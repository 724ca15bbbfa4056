' Holds an HP23 device and a background worker whose events the form can handle.
Imports IxlaVia
Imports System.ComponentModel
Partial Public Class frmHP23Log
    Inherits MyBaseForm

#Region "Download..."

    Private WithEvents Device As HP23
    Private WithEvents ProgressWorker As BackgroundWorker
#End Region

End Class

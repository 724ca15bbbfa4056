' Gives the form a background worker and a C1RP device as WithEvents fields, so Handles clauses
' can receive their events.
Imports IxlaVia
Imports HW4
Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.Xml.Serialization
Imports RoChart

Partial Public Class frmCRP1
    Inherits MyBaseForm

    Private WithEvents _ThreadWorker As BackgroundWorker
    Private WithEvents _Device As C1RP

End Class

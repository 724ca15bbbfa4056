#Region "Option, Imports"
Imports System.Math
Imports System.IO.StreamWriter

#End Region

Partial Public Class frmFlex
    Inherits MyBaseForm

#Region "1a) Hauptfenster: Display-Elements"
#End Region

#Region "1b) Dialogfenster: Display-Elements"

#End Region

End Class

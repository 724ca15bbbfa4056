#Region " References "

Imports System
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports PdfSharpCore
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Pdf
Imports RoChart
Imports System.Drawing
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports ZedGraph

#End Region

Partial Public Class frmViewData
    Inherits System.Windows.Forms.Form

#Region "DesignerStuff"
#End Region

End Class

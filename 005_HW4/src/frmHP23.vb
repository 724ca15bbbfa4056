Imports System.Math
Imports System.DirectoryServices
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel.Tables

Imports IxlaVia
Imports CSharpClasses
Imports HW4

Imports HW4.My


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmHP23
    Inherits MyBaseForm

#Region "Initialization"

    ''' <summary>
    ''' Container for the designer's non-control components, such as the BindingSource fields and
    ''' ContextMenuStrip1. It stays Nothing until the designer code creates it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents llTestFormula1 As System.Windows.Forms.LinkLabel
    Friend WithEvents FormulaBinding As System.Windows.Forms.BindingSource
    Friend WithEvents llTestAwqBeeper As System.Windows.Forms.LinkLabel
    Friend WithEvents cbApo As System.Windows.Forms.ComboBox
    Friend WithEvents lblApo As System.Windows.Forms.Label
    Friend WithEvents btAdopt As System.Windows.Forms.Button

    'The device for the form
    'special init procedure
    ''' <summary>
    ''' These fields start as False, and Integer fields as 0, until some code assigns them. A reader
    ''' therefore cannot tell an unset INI_Index or NewAddress from a deliberate 0 by value alone.
    ''' </summary>
    Private OfflineMode As Boolean
    Private INI_Index As Integer
    'standard formsvariables
    Private DataIsChanged As Boolean
    Private HasFormulaInterpreter As Boolean


#End Region
#Region "Properties"


#End Region
#Region "Private Methods"

#End Region
#Region "Event Handler"

#End Region


End Class

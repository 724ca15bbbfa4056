' Declares the controls of a form built on MyBaseForm, such as link labels, text boxes, check
' boxes, menu items, a panel and a button, together with three private state fields.
Imports System.ComponentModel
Imports IxlaVia

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRoPcb
    Inherits MyBaseForm

#Region "Windows Form Designer generated code"
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods with Handles clauses attach to these controls, and moves those
    ''' handlers to any new control assigned to the field. Friend lets code elsewhere in the
    ''' assembly reach them.
    ''' </summary>
    Friend WithEvents llCR As LinkLabel
    Friend WithEvents llChar As LinkLabel
    Friend WithEvents llLF As LinkLabel
    Friend WithEvents tbCRLF As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents lblSQualityPercent As Label
    Friend WithEvents mnuHelp As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents mnuAbout As ToolStripMenuItem
    Friend WithEvents ckbEnableKomp As CheckBox
    Friend WithEvents lblSQualityPercent2 As Label
    Friend WithEvents pnlPlausibility As Panel
    Friend WithEvents Label30 As Label
    Friend WithEvents Label62 As Label
    Friend WithEvents TextBox26 As TextBox
    Friend WithEvents Label63 As Label
    Friend WithEvents TextBox27 As TextBox
    Friend WithEvents lblPlausibility As Label
    Friend WithEvents Label65 As Label
    Friend WithEvents llPlausibility As LinkLabel
    Friend WithEvents Label67 As Label
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents Label70 As Label
    Friend WithEvents TextBox29 As TextBox
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents Label71 As Label
    Friend WithEvents cbAwMode As CheckBox
    Friend WithEvents lblAlarmTempUnit As Label
    Friend WithEvents lblAlarmHumiUnit As Label
    Friend WithEvents btAdopt As Button
#End Region

#Region "Declarations"
#Region "Properties"
#End Region
#Region "Fields"
    ''' <summary>
    ''' Private and not initialised here, so it starts as False until code in this class sets it.
    ''' </summary>
    Private OfflineMode As Boolean
    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Private INI_Index As Integer
    ''' <summary>
    ''' Starts as False until assigned.
    ''' </summary>
    Private DataIsChanged As Boolean
#End Region ' Fields
#End Region ' Declarations
End Class

' Declares the fields of a partial form built on MyBaseForm: binding sources, menu items, labels,
' combo and check boxes, a button, an HF5 device whose events the form can handle, and two state
' flags.
Imports IxlaVia
Imports System
Imports System.IO
Imports System.ComponentModel
Imports Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHF53
    Inherits MyBaseForm

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The binding sources are WithEvents, so methods of this class can handle their events through
    ''' Handles clauses, and Private, so other code in the assembly cannot reach them.
    ''' </summary>
    Private WithEvents PropertiesBinding As System.Windows.Forms.BindingSource
    Private WithEvents StatusInfoBinding As System.Windows.Forms.BindingSource
    Private WithEvents ProbeBinding As System.Windows.Forms.BindingSource
    Private WithEvents MeasureBinding As System.Windows.Forms.BindingSource
    Private WithEvents MFGBinding As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' The controls from here through the button are Friend, so other code in the same assembly can
    ''' reach them directly.
    ''' </summary>
    Friend WithEvents ProtokollErstellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents lblFWUpdID As System.Windows.Forms.Label
    Friend WithEvents lblFWUpdDate As System.Windows.Forms.Label
    Friend WithEvents lblEndstufe As System.Windows.Forms.Label
    Friend WithEvents SerienummerÄndernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbEndstufe As System.Windows.Forms.ComboBox
    Friend WithEvents cbApo As System.Windows.Forms.ComboBox
    Friend WithEvents lblApo As System.Windows.Forms.Label
    Friend WithEvents ckbShowSerial As System.Windows.Forms.CheckBox
    Friend WithEvents btAdopt As System.Windows.Forms.Button

    ''' <summary>
    ''' Because the field is WithEvents, assigning a new HF5 instance moves the Handles-based
    ''' handlers from the old object to the new one, and no device events are handled while it is
    ''' Nothing.
    ''' </summary>
    Private WithEvents Device As HF5

#Region " Private Variables "

    Private OfflineMode As Boolean
    Private INI_Index As Integer       'used for return a value when a file is chosen in dialog

    Private DataIsChanged As Boolean  'used when probe data has changed

#End Region

End Class

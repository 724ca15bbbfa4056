Imports System.ComponentModel
Imports IxlaVia
Imports IxlaVia.PF4

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPF4
    Inherits MyBaseForm

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets methods of this class attach to their events with
    ''' Handles clauses. Friend access also lets other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents lblProbeInputValue As System.Windows.Forms.Label
    Friend WithEvents lblProbeInput As System.Windows.Forms.Label
    Friend WithEvents pnlLanguage As System.Windows.Forms.Panel
    Friend WithEvents txtUnitHumi As System.Windows.Forms.TextBox
    Friend WithEvents cmbUnitTemperature2 As System.Windows.Forms.ComboBox
    Friend WithEvents llUnitMetric As System.Windows.Forms.LinkLabel
    Friend WithEvents llUnitEnglish As System.Windows.Forms.LinkLabel
    Friend WithEvents lblDensityWeigthUnit As System.Windows.Forms.Label
    Friend WithEvents lblDensityVolUnit As System.Windows.Forms.Label
    Friend WithEvents lblEnthalpyUnit As System.Windows.Forms.Label
    Friend WithEvents lblPressureUnit As System.Windows.Forms.Label
    Friend WithEvents lblTempUnit As System.Windows.Forms.Label
    Friend WithEvents lblHumiUnit As System.Windows.Forms.Label
    Friend WithEvents cmbUnitConcentration As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnitAbsHumi As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnitEnthalpie As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnitPressure3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents lblAnalogInType2 As System.Windows.Forms.Label
    Friend WithEvents btAdopt As System.Windows.Forms.Button

    ''' <summary>
    ''' These three fields are ordinary form state, kept apart from the control fields above. Each
    ''' starts at its type's default value until assigned: False for the Boolean fields and 0 for
    ''' INI_Index.
    ''' </summary>
    Private OfflineMode As Boolean
    Private INI_Index As Integer
    Private DataIsChanged As Boolean
End Class

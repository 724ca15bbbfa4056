' Declares the controls and private state of an alarm configuration user control, as one part of a
' partial class marked as designer-generated. Each control is a Friend WithEvents field, so
' handlers in other parts of the class can attach through Handles clauses, and assigning a new
' instance to a field moves those handlers to it. The private fields hold NameValueClass lookup
' lists, a device allocation array, an Alarm.AlarmSettings object and a selected-setting
' reference, shared by whatever members of the class read or fill them.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class uCtrlAlarmConfig
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The relay area pairs the CheckedListBox clbRelais with two LinkLabels, llRelaisOff and
    ''' llRelaisOn.
    ''' </summary>
    Friend WithEvents llRelaisOff As System.Windows.Forms.LinkLabel
    Friend WithEvents clbRelais As System.Windows.Forms.CheckedListBox
    Friend WithEvents llRelaisOn As System.Windows.Forms.LinkLabel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents gbCondition As System.Windows.Forms.GroupBox
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbDigitalInput As System.Windows.Forms.ComboBox
    Friend WithEvents bsCondition As System.Windows.Forms.BindingSource
    Friend WithEvents cbDigitalInputIndex As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each of the three priority levels has one Label and one Button field, named by its High, Mid
    ''' or Low prefix.
    ''' </summary>
    Friend WithEvents gbAlarmPrioColors As System.Windows.Forms.GroupBox
    Friend WithEvents lblHighPrioColor As System.Windows.Forms.Label
    Friend WithEvents lblMidPrioColor As System.Windows.Forms.Label
    Friend WithEvents lblLowPrioColor As System.Windows.Forms.Label
    Friend WithEvents btLowPrioColor As System.Windows.Forms.Button
    Friend WithEvents btHighPrioColor As System.Windows.Forms.Button
    Friend WithEvents btMidPrioColor As System.Windows.Forms.Button
    Friend WithEvents cbSSl As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Every cbNoti checkbox has a lblNoti label with the same suffix, eleven pairs in all counting
    ''' CFCard and Simulator further down.
    ''' </summary>
    Friend WithEvents cbNotiCommError As System.Windows.Forms.CheckBox
    Friend WithEvents cbNotiTestError As System.Windows.Forms.CheckBox
    Friend WithEvents cbNotiRunControlError As System.Windows.Forms.CheckBox
    Friend WithEvents cbNotiPathError As System.Windows.Forms.CheckBox
    Friend WithEvents cbNotiSoftwareError As System.Windows.Forms.CheckBox
    Friend WithEvents cbNotiSensorError As System.Windows.Forms.CheckBox
    Friend WithEvents cbNotiPwrSupplyError As System.Windows.Forms.CheckBox
    Friend WithEvents cbNotiBattError As System.Windows.Forms.CheckBox
    Friend WithEvents cbNotiMeasureError As System.Windows.Forms.CheckBox
    Friend WithEvents lblNotiSensorError As System.Windows.Forms.Label
    Friend WithEvents lblNotiPwrSupplyError As System.Windows.Forms.Label
    Friend WithEvents lblNotiBattError As System.Windows.Forms.Label
    Friend WithEvents lblNotiMeasureError As System.Windows.Forms.Label
    Friend WithEvents lblNotiCommError As System.Windows.Forms.Label
    Friend WithEvents lblNotiTestError As System.Windows.Forms.Label
    Friend WithEvents lblNotiRunControlError As System.Windows.Forms.Label
    Friend WithEvents lblNotiPathError As System.Windows.Forms.Label
    Friend WithEvents lblNotiSoftwareError As System.Windows.Forms.Label
    Friend WithEvents lblNotiCFCardError As System.Windows.Forms.Label
    Friend WithEvents lblNotiSimulatorError As System.Windows.Forms.Label
    Friend WithEvents cbNotiCFCardError As System.Windows.Forms.CheckBox
    Friend WithEvents cbNotiSimulatorError As System.Windows.Forms.CheckBox
    Friend WithEvents lblGpBattAlarm As System.Windows.Forms.Label
    Friend WithEvents tbGpBatAlarm As System.Windows.Forms.TextBox
    Friend WithEvents cbSendMailEnd As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Typed as Object, so code reading m_SelectedSetting must cast it before using any member of
    ''' the real type.
    ''' </summary>
    Private m_SelectedSetting As Object
    ''' <summary>
    ''' None of these lists is created with New here, so each stays Nothing until some member
    ''' assigns it.
    ''' </summary>
    Private m_AlarmList As List(Of NameValueClass)
    Private m_HW4AlarmList As List(Of NameValueClass)
    Private m_PriorityList As List(Of NameValueClass)
    ''' <summary>
    ''' Declared without bounds, this array is Nothing until assigned, and its length is set by
    ''' whatever array is stored in it.
    ''' </summary>
    Private m_DeviceAllocation() As Integer


    'objects to linktogether
    Private m_Settings As Alarm.AlarmSettings

    ''' <summary>
    ''' Uses the standard EventHandler signature of sender plus EventArgs; RaiseEvent does nothing
    ''' while no handler is attached.
    ''' </summary>
    Public Event OnTestAlarm As EventHandler

End Class

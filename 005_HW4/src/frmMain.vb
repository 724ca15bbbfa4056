' Declares the main form's state: selection arrays, references to the modem, progress and alarm
' forms, several background thread handles, timestamps, alert icon tables and status flags. Only
' ReEnterPasswordTime has an initializer, so every other field starts at its type's default value.
Imports System.IO.Ports
Imports System.ComponentModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Both arrays start as Nothing, not as empty arrays, so any read before assignment needs a
    ''' Nothing check.
    ''' </summary>
    Private Selected() As Integer
    Private PrevSelected() As Integer
    Private ModemForm As frmModem

    Private ProgressForm As frmProgress

    Private AlarmForm As frmAlarm
    Private OPCThread As System.Threading.Thread

    Private Intervall5s As System.DateTime
    Private MonitoringTime As Date
    Private DoTimeUpdate As Integer
    Private SommerZeit As Boolean

    Private AutoDownload As clAutoDownload

    Private TreeViewRefresh As Boolean
    Private MessageController As MessageFilter

    Private SearchMasterProcessing As Boolean
    Private ReEnterPasswordTime As Date = Now ' the start's log-in runs in New

    Private RunControlThread As Threading.Thread
    Private TimeControlThread As Threading.Thread

    ''' <summary>
    ''' Because it is Shared, one reference is held for the class as a whole rather than one per
    ''' form instance.
    ''' </summary>
    Private Shared MainFormRef As Windows.Forms.Form


    Private ForceDalrefenUpdate As Boolean

    Private HW4SynchStatus As Boolean

    ''' <summary>
    ''' These Integer-keyed image tables stay Nothing until they are created, as does
    ''' UncoloredAlertIcon.
    ''' </summary>
    Private ProbeAlertIcons As Dictionary(Of Integer, Image)
    Private GroupAlertIcons As Dictionary(Of Integer, Image)
    Private UncoloredAlertIcon As Image

    Private LastFileOpenPath As String

    Private USBSearchThread As Threading.Thread

    Private _MonitoringProgressCounter As Integer

    ''' <summary>
    ''' _BtPortCloseTime and the Dalrefen start times also begin at Date.MinValue. Comparing
    ''' them against Now before the first assignment therefore gives a very large difference.
    ''' </summary>
    Private _BtPortCloseTime As Date
    Private _DalrefenThread As System.Threading.Thread
    Private _DalrefenThreadStartTime As Date
    ''' <summary>
    ''' Like the other Date fields without an initializer, this starts at Date.MinValue.
    ''' </summary>
    Private _GeoprecisisionBusyControl As Date
    Private _DalrefenFG2Thread As System.Threading.Thread
    Private _DalrefenFG2ThreadStartTime As Date
#End Region

End Class

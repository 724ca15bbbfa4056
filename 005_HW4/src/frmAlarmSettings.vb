' Holds the layout, filter and sort state of an alarm view as plain properties over private
' fields, so that state can be kept and passed around as one object. No setter checks or converts
' its value, and no code here reads or changes a field except through its own property, so
' whatever a caller assigns is returned unchanged. Fields start at their language defaults: zero,
' False, Nothing for the lists and DateTime.MinValue for the timestamp.
Imports System.Drawing.Printing
Imports CSharpClasses

Public Class frmAlarmSettings

#Region "Members"

    Private m_FormTop As Integer
    Private m_FormLeft As Integer
    Private m_FormWidth As Integer
    Private m_FormHeight As Integer
    Private m_WindowState As FormWindowState
    ''' <summary>
    ''' Both column lists stay Nothing until a caller assigns them, so readers must check for
    ''' Nothing before iterating.
    ''' </summary>
    Private m_FormColumns As List(Of Integer)
    Private m_FormColumnsWidth As List(Of Integer)
    ''' <summary>
    ''' The enum type belongs to frmAlarm, so this class cannot be compiled without that form; until
    ''' set, the field holds the enum's zero value.
    ''' </summary>
    Private m_ViewMode As frmAlarm.eViewMode
    ''' <summary>
    ''' The five show flags all start False, so a freshly created object filters everything out
    ''' until they are set.
    ''' </summary>
    Private m_ShowLowPriority As Boolean
    Private m_ShowMediumPriority As Boolean
    Private m_ShowHighPriority As Boolean
    Private m_ShowCurrent As Boolean
    Private m_ShowNotAcknowledged As Boolean
    ''' <summary>
    ''' Until assigned, this holds DateTime.MinValue, which compares earlier than any real alarm
    ''' time.
    ''' </summary>
    Private m_NewestAlarmShown As DateTime
    Private m_DetailFormTop As Integer
    Private m_DetailFormLeft As Integer

    ''' <summary>
    ''' These two backing fields use an underscore prefix instead of m_, but they work the same way
    ''' as the fields above.
    ''' </summary>
    Private _SortColumn As Integer
    Private _SortReversed As Boolean

#End Region

#Region "Properties"

    ''' <summary>
    ''' Position and size are stored as given; nothing here clamps them to a screen or rejects
    ''' negative values.
    ''' </summary>
    Property FormTop() As Integer    'Y Position Of Form
        Get
            Return m_FormTop
        End Get
        Set(ByVal Value As Integer)
            m_FormTop = Value
        End Set
    End Property

    Property FormLeft() As Integer    'X Position Of Form
        Get
            Return m_FormLeft
        End Get
        Set(ByVal Value As Integer)
            m_FormLeft = Value
        End Set
    End Property

    Property FormWidth() As Integer   'Width Of Form
        Get
            Return m_FormWidth
        End Get
        Set(ByVal Value As Integer)
            m_FormWidth = Value
        End Set
    End Property


    Property FormHeight() As Integer   'Height Of Form
        Get
            Return m_FormHeight
        End Get
        Set(ByVal Value As Integer)
            m_FormHeight = Value
        End Set
    End Property

    Property WindowState() As FormWindowState    'Minimized Or Maximized Status Of Form
        Get
            Return m_WindowState
        End Get
        Set(ByVal Value As FormWindowState)
            m_WindowState = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the caller's list reference rather than a copy, so later changes to that
    ''' list, or to the list returned by the getter, change the stored state.
    ''' </summary>
    Property FormColumns() As List(Of Integer)
        Get
            Return m_FormColumns
        End Get
        Set(ByVal value As List(Of Integer))
            m_FormColumns = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here keeps this list the same length as FormColumns; any code that pairs the two by
    ''' index has to check that itself.
    ''' </summary>
    Property FormColumnsWidth() As List(Of Integer)
        Get
            Return m_FormColumnsWidth
        End Get
        Set(ByVal value As List(Of Integer))
            m_FormColumnsWidth = value
        End Set
    End Property

    Property ViewMode() As frmAlarm.eViewMode
        Get
            Return m_ViewMode
        End Get
        Set(ByVal value As frmAlarm.eViewMode)
            m_ViewMode = value
        End Set
    End Property

    Property ShowLowPriority() As Boolean
        Get
            Return m_ShowLowPriority
        End Get
        Set(ByVal value As Boolean)
            m_ShowLowPriority = value
        End Set
    End Property

    Property ShowMediumPriority() As Boolean
        Get
            Return m_ShowMediumPriority
        End Get
        Set(ByVal value As Boolean)
            m_ShowMediumPriority = value
        End Set
    End Property

    Property ShowHighPriority() As Boolean
        Get
            Return m_ShowHighPriority
        End Get
        Set(ByVal value As Boolean)
            m_ShowHighPriority = value
        End Set
    End Property

    Property ShowCurrent() As Boolean
        Get
            Return m_ShowCurrent
        End Get
        Set(ByVal value As Boolean)
            m_ShowCurrent = value
        End Set
    End Property

    Property ShowNotAcknowledged() As Boolean
        Get
            Return m_ShowNotAcknowledged
        End Get
        Set(ByVal value As Boolean)
            m_ShowNotAcknowledged = value
        End Set
    End Property

    Property NewestAlarmShown() As DateTime
        Get
            Return m_NewestAlarmShown
        End Get
        Set(ByVal value As DateTime)
            m_NewestAlarmShown = value
        End Set
    End Property

    ''' <summary>
    ''' The detail position is stored separately from the main form position, and neither one is
    ''' derived from the other.
    ''' </summary>
    Property DetailFormTop() As Integer
        Get
            Return m_DetailFormTop
        End Get
        Set(ByVal value As Integer)
            m_DetailFormTop = value
        End Set
    End Property

    Property DetailFormLeft() As Integer
        Get
            Return m_DetailFormLeft
        End Get
        Set(ByVal value As Integer)
            m_DetailFormLeft = value
        End Set
    End Property

    ''' <summary>
    ''' on which column the alarm will be sorted
    ''' </summary>
    Property SortColumn() As Integer
        Get
            Return Me._SortColumn
        End Get
        Set(ByVal value As Integer)
            Me._SortColumn = value
        End Set
    End Property

    ''' <summary>
    ''' sort ascending or descending
    ''' </summary>
    Property SortReversed() As Boolean
        Get
            Return Me._SortReversed
        End Get
        Set(ByVal value As Boolean)
            Me._SortReversed = value
        End Set
    End Property

#End Region

#Region "Methods"

#End Region

End Class

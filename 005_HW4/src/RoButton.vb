' A button whose Enabled state doubles as a form's dirty flag: it starts disabled and becomes
' enabled when a monitored input control on its parent changes. StartMonitoring walks the parent's
' controls recursively and attaches change handlers, and those handlers enable the button only
' while the monitoring flag is on. Suspend, Resume and End only flip that flag, while
' ResetDirtyState and SetDirtyState set the dirty state directly. IsDirty reads the state back
' from Enabled, so the button is clickable exactly when there are unsaved changes.
Option Strict Off
Option Explicit On
Imports System.ComponentModel

<System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.Button))> Partial Public Class RoButton

    ''' <summary>
    ''' Chaining through MyClass.New runs the parameterless constructor, so this overload also gets
    ''' InitializeComponent and the disabled starting state before the button is added to the
    ''' container.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    ''' <summary>
    ''' The button starts disabled, which IsDirty reports as clean. No separate dirty field exists,
    ''' so anything else that enables or disables the button also changes IsDirty.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.Enabled = False
    End Sub

    '-------------------------------------------------------------------------
    ' Property: IsDirty  -- Read only
    ' Returns whether state is dirty (some change has happened on window)
    ' or not
    '-------------------------------------------------------------------------
    Private m_Enabled As Boolean = False
    ''' <summary>
    ''' m_Enabled is the monitoring gate checked by every handler and is separate from Me.Enabled,
    ''' which holds the dirty state. m_SetDirtyOnButtonClick adds the extra condition for clicks on
    ''' other buttons.
    ''' </summary>
    Private m_SetDirtyOnButtonClick As Boolean = False
    '-------------------------------------------------------------------------
    Public ReadOnly Property IsDirty() As Boolean
        Get
            ' The result is whatever Enabled currently is, set by the handlers, SetDirtyState,
            ' ResetDirtyState or any outside code.
            IsDirty = Me.Enabled
        End Get
    End Property
    '-------------------------------------------------------------------------
    Public Property SetDirtyOnButtonClick() As Boolean
        Get
            SetDirtyOnButtonClick = m_SetDirtyOnButtonClick
        End Get
        Set(ByVal Value As Boolean)
            m_SetDirtyOnButtonClick = Value
        End Set
    End Property
    '-------------------------------------------------------------------------
    Public Sub StartMonitoring()
        ' The flag is set before wiring. The button must already sit on a parent, because the walk
        ' starts at Me.Parent.Controls. Each call attaches another full set of handlers; a change
        ' then sets Enabled to True more than once, which gives the same result.
        m_Enabled = True
        AddHandlerToControls(Me.Parent)
    End Sub
    '-------------------------------------------------------------------------
    Public Sub SuspendMonitoring()
        ' Handlers stay attached; while the flag is off they simply ignore changes, so
        ' ResumeMonitoring needs no rewiring.
        m_Enabled = False
    End Sub
    '-------------------------------------------------------------------------
    Public Sub ResumeMonitoring()
        m_Enabled = True
    End Sub
    '-------------------------------------------------------------------------
    Public Sub EndMonitoring()
        ' This does the same as SuspendMonitoring: handlers are not detached, so a later
        ' ResumeMonitoring makes them mark changes again.
        m_Enabled = False
    End Sub
    '-------------------------------------------------------------------------
    Public Sub ResetDirtyState()
        ' Clearing the dirty state disables the button; monitoring continues, so the next change
        ' enables it again.
        Me.Enabled = False
    End Sub
    '-------------------------------------------------------------------------
    Public Sub SetDirtyState()
        Me.Enabled = True
    End Sub
    '-------------------------------------------------------------------------
    ' Entry point - Assumes m_enabled is set true first
    '-------------------------------------------------------------------------
    Private Sub AddHandlerToControls(ByVal TempControl As Control)
        ' The loop reuses the parameter as its variable, but For Each reads the container's
        ' Controls collection once before the first assignment, so iteration still covers the
        ' original container's children.
        For Each TempControl In TempControl.Controls
            If ((TypeOf TempControl Is TextBox) Or (TypeOf TempControl Is MaskedTextBox) Or _
             (TypeOf TempControl Is RichTextBox)) Then
                ' Each branch skips a control whose Tag, uppercased, equals "NOMONITORING", so the
                ' match is case-insensitive.
                If UCase(TempControl.Tag) = "NOMONITORING" Then
                Else
                    AddHandler TempControl.TextChanged, AddressOf HandleThis
                End If
            ElseIf (TypeOf TempControl Is ComboBox) Then
                If UCase(TempControl.Tag) = "NOMONITORING" Then
                Else
                    AddSpecialHandlerComboBox(TempControl)
                End If
            ElseIf (TypeOf TempControl Is DateTimePicker) Then
                If UCase(TempControl.Tag) = "NOMONITORING" Then
                Else
                    AddSpecialHandlerDateTimePicker(TempControl)
                End If
            ElseIf (TypeOf TempControl Is CheckBox) Then
                If UCase(TempControl.Tag) = "NOMONITORING" Then
                Else
                    AddSpecialHandlerCheckBox(TempControl)
                End If
            ElseIf (TypeOf TempControl Is RadioButton) Then
                If UCase(TempControl.Tag) = "NOMONITORING" Then
                Else
                    AddSpecialHandlerRadioButton(TempControl)
                End If
            ElseIf (TypeOf TempControl Is NumericUpDown) Then
                If UCase(TempControl.Tag) = "NOMONITORING" Then
                Else
                    AddSpecialHandlerNumericUpDown(TempControl)
                End If
            ElseIf (TypeOf TempControl Is MonthCalendar) Then
                If UCase(TempControl.Tag) = "NOMONITORING" Then
                Else
                    AddSpecialHandlerMonthCalendar(TempControl)
                End If
            ElseIf (TypeOf TempControl Is Button) AndAlso TempControl IsNot Me Then
                If UCase(TempControl.Tag) = "NOMONITORING" Then
                Else
                    AddSpecialHandlerButton(TempControl)
                End If
            ElseIf ((TypeOf TempControl Is Panel) Or (TypeOf TempControl Is GroupBox) Or _
             (TypeOf TempControl Is TabControl) Or (TypeOf TempControl Is TabPage) Or _
             (TypeOf TempControl Is SplitContainer) Or (TypeOf TempControl Is FlowLayoutPanel) Or _
             (TypeOf TempControl Is TableLayoutPanel)) Then
                ' Tagging a container with NOMONITORING skips its whole subtree, because recursion
                ' happens only in the Else branch.
                If UCase(TempControl.Tag) = "NOMONITORING" Then
                Else
                    ' Only the container types listed above are descended into; controls inside
                    ' any other parent control are left unmonitored.
                    AddHandlerToControls(TempControl)
                End If
            End If
        Next
    End Sub
    '-------------------------------------------------------------------------
    Private Sub AddSpecialHandlerComboBox(ByVal TempControl As ComboBox)
        AddHandler TempControl.SelectedValueChanged, AddressOf HandleThis
    End Sub
    '-------------------------------------------------------------------------
    Private Sub AddSpecialHandlerNumericUpDown(ByVal TempControl As NumericUpDown)
        AddHandler TempControl.ValueChanged, AddressOf HandleThis
    End Sub
    '-------------------------------------------------------------------------
    Private Sub AddSpecialHandlerDateTimePicker(ByVal TempControl As DateTimePicker)
        AddHandler TempControl.ValueChanged, AddressOf HandleThis
    End Sub
    '-------------------------------------------------------------------------
    Private Sub AddSpecialHandlerMonthCalendar(ByVal TempControl As MonthCalendar)
        ' DateChanged passes DateRangeEventArgs, so it needs its own handler signature rather than
        ' HandleThis.
        AddHandler TempControl.DateChanged, AddressOf HandleMonthCalendar
    End Sub
    '-------------------------------------------------------------------------
    Private Sub AddSpecialHandlerCheckBox(ByVal TempControl As CheckBox)
        AddHandler TempControl.CheckedChanged, AddressOf HandleThis
    End Sub
    '-------------------------------------------------------------------------
    Private Sub AddSpecialHandlerRadioButton(ByVal TempControl As RadioButton)
        AddHandler TempControl.CheckedChanged, AddressOf HandleThis
    End Sub
    '-------------------------------------------------------------------------
    Private Sub AddSpecialHandlerButton(ByVal TempControl As Button)
        AddHandler TempControl.Click, AddressOf HandleButtonClick
    End Sub
    '-------------------------------------------------------------------------
    Private Sub HandleThis(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Changes only ever enable the button; nothing here clears the dirty state, so editing a
        ' value back to its original still leaves it dirty.
        If m_Enabled Then
            Me.Enabled = True
        End If
    End Sub
    '-------------------------------------------------------------------------
    Private Sub HandleMonthCalendar(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs)
        If m_Enabled Then
            Me.Enabled = True
        End If
    End Sub
    '-------------------------------------------------------------------------
    Private Sub HandleButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A click on another button marks the form dirty only when monitoring is on and
        ' SetDirtyOnButtonClick is True; both operands are plain Booleans, so And evaluating both
        ' sides has no side effects.
        If m_Enabled And m_SetDirtyOnButtonClick Then
            Me.Enabled = True
        End If
    End Sub
End Class

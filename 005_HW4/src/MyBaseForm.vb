' Checks the text typed into bound text boxes against the numeric type of each binding, and turns
' the box red when the text does not convert. InitTextBoxValidation walks the control tree and
' hooks ValidateTextBox to the Parse event of each text box's first binding. ValidateTextBox
' stores the result in one flag that derived forms read through BindingValid. The form also offers
' a com-port request event, a status enum and field, and a helper that forwards property changes
' of a BindingSource's data source.
Imports System.ComponentModel

Partial Public Class MyBaseForm


#Region "Properties"

#Region "Add these 3 Members to your Class"

    ' Flag to indicate valid entry:
    Private m_BindingValid As Boolean = True

#End Region

#End Region

#Region "Enums"

    Public Enum eStatus
        Unused = 0
        InProgress = 1
        Failed = 2
        Success = 3
        Completed = 4
        Unsupported = 5
    End Enum

#End Region


    ''' <summary>
    ''' Public status field of type eStatus; nothing in this class assigns it.
    ''' </summary>
    Public CommunicationStatus As eStatus

#Region "Events"


    Public Event ComPortRequest()

    ''' <summary>
    ''' Raises ComPortRequest for whatever handlers are attached; with none attached, nothing
    ''' happens.
    ''' </summary>
    Friend Sub RequestComPort()
        RaiseEvent ComPortRequest()
    End Sub

#End Region

    ''' <summary>
    ''' Shared, so every form instance reads and writes the same value.
    ''' </summary>
    Public Shared SelectedProbeNumber As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Empty here; derived forms override it to give a retry its meaning.
    ''' </summary>
    Public Overridable Sub DoRetry()

    End Sub

#Region "Add the below to your textbox control"

    Protected Sub InitTextBoxValidation(ByVal Contr As Control)
        ' This matches only the exact TextBox type, so a control derived from TextBox is searched
        ' for children instead of being hooked.
        If Contr.GetType() Is GetType(TextBox) Then
            If Contr.DataBindings.Count > 0 Then
                ' Only the first binding of a text box gets the check.
                Dim BindingObject As Binding = Contr.DataBindings(0)
                AddHandler BindingObject.Parse, AddressOf ValidateTextBox
            End If

        Else
            If Contr.Controls.Count > 0 Then
                For Each x As Control In Contr.Controls
                    InitTextBoxValidation(x)
                Next x
            End If
        End If
    End Sub


    ''' <summary>
    ''' Runs before the bound value is written back. Example for an Integer binding: "3.5" gives
    ''' CInt 4 against CSng 3.5, so it is refused and the box turns red, while "7" passes.
    ''' </summary>
    Protected Sub ValidateTextBox(ByVal sender As Object, _
                                  ByVal e As ConvertEventArgs)
        Dim bind As Binding = CType(sender, Binding)
        Dim txtBox As TextBox = CType(bind.Control, TextBox)

        Try
            If e.DesiredType Is GetType(Single) Then
                Dim sngValue As Single = CSng(e.Value)
            ElseIf e.DesiredType Is GetType(Integer) Then
                If CInt(e.Value) <> CSng(e.Value) Then Throw New InvalidCastException
            ElseIf e.DesiredType Is GetType(Short) Then
                If CShort(e.Value) <> CSng(e.Value) Then Throw New InvalidCastException
            ElseIf e.DesiredType Is GetType(Byte) Then
                If CByte(e.Value) <> CSng(e.Value) Then Throw New InvalidCastException
            Else : Exit Sub
            End If

            txtBox.BackColor = Color.FromName("window")
            m_BindingValid = True

        Catch ex As InvalidCastException
            ' Empty text fails the conversion, but it is accepted as "0" rather than marked
            ' invalid.
            If e.Value = "" Then
                e.Value = "0"
                txtBox.BackColor = Color.FromName("window")
                m_BindingValid = True
            Else
                txtBox.BackColor = Color.Red
                txtBox.SelectionStart = 0
                txtBox.SelectionLength = txtBox.Text.Length
                m_BindingValid = False
            End If
        Catch ex1 As System.OverflowException
            txtBox.BackColor = Color.Red
            txtBox.SelectionStart = 0
            txtBox.SelectionLength = txtBox.Text.Length
            m_BindingValid = False
        End Try

    End Sub


#End Region

    ''' <summary>
    ''' Joins Changed to Source.CurrentItemChanged and to ValueChanged of the properties of each item
    ''' that Source is given. A bound control that writes its value raises ValueChanged of the
    ''' item's property; .NET's BindingSource passes it on as CurrentItemChanged, Mono's does not.
    ''' </summary>
    Protected Sub AddCurrentItemChangedHandler(ByVal Source As BindingSource, ByVal Changed As EventHandler)
        AddHandler Source.CurrentItemChanged, Changed
        ' A handler is added on each data-source change, and the handlers on an earlier source
        ' stay attached.
        AddHandler Source.DataSourceChanged, Sub()
                                                 For Each Prop As PropertyDescriptor In TypeDescriptor.GetProperties(Source.DataSource)
                                                     Prop.AddValueChanged(Source.DataSource, Changed)
                                                 Next
                                             End Sub
    End Sub

#Region "Add the below to your form"

    ''' <summary>
    ''' Holds the result of the most recent parse in any hooked box, so a later valid entry in one
    ''' box clears an earlier failure in another.
    ''' </summary>
    Protected ReadOnly Property BindingValid() As Boolean
        Get
            Return m_BindingValid
        End Get
    End Property

#End Region

End Class

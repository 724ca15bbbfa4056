' Holds the live readings shown on one room layout label as display-ready strings, along with the
' alarm status of each reading. Each setter raises PropertyChanged with the property's name, so a
' bound label can redraw the changed field. The text setters ignore Nothing and unchanged values,
' while the alarm setters raise an event on every assignment.
Imports System.ComponentModel
Public Class RoomLayoutLabelData
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Listeners receive the property name as text, so the names passed to NotifyPropertyChanged
    ''' must match the property names for bindings to pick them up.
    ''' </summary>
    Event PropertyChanged(ByVal obj As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Private Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub

    Private m_Humi As String
    Public Property Humi() As String
        Get
            Return m_Humi
        End Get
        Set(ByVal Value As String)
            ' A Nothing value is dropped, so a missing reading leaves the last shown text in place
            ' instead of clearing it. Because VB treats Nothing and "" as equal here, the first
            ' assignment of "" to an unset field also raises nothing.
            If (Not Value Is Nothing) AndAlso (Value <> m_Humi) Then
                m_Humi = Value
                NotifyPropertyChanged("Humi")
            End If
        End Set
    End Property

    Private m_Temp As String
    Public Property Temp() As String
        Get
            Return m_Temp
        End Get
        Set(ByVal Value As String)
            If (Not Value Is Nothing) AndAlso (Value <> m_Temp) Then
                m_Temp = Value
                NotifyPropertyChanged("Temp")
            End If
        End Set
    End Property

    Private m_Calc As String
    Public Property Calc() As String
        Get
            Return m_Calc
        End Get
        Set(ByVal Value As String)
            If (Not Value Is Nothing) AndAlso (Value <> m_Calc) Then
                m_Calc = Value
                NotifyPropertyChanged("Calc")
            End If
        End Set
    End Property

    Private m_Description As String
    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal Value As String)
            If (Not Value Is Nothing) AndAlso (Value <> m_Description) Then
                m_Description = Value
                NotifyPropertyChanged("Description")
            End If
        End Set
    End Property
    Private m_SerialNumber As String
    Public Property SerialNumber() As String
        Get
            Return m_SerialNumber
        End Get
        Set(ByVal Value As String)
            If (Not Value Is Nothing) AndAlso (Value <> m_SerialNumber) Then
                m_SerialNumber = Value
                NotifyPropertyChanged("SerialNumber")
            End If
        End Set
    End Property

    Private m_HumiAlarm As Command.tsAlarmValueStatus
    Public Property HumiAlarm() As Command.tsAlarmValueStatus
        Get
            Return m_HumiAlarm
        End Get
        Set(ByVal Value As Command.tsAlarmValueStatus)
            ' Unlike the string properties, there is no equality test here, so writing the same
            ' alarm status again still raises HumiAlarm and listeners hear every update; TempAlarm
            ' and CalcAlarm behave the same way.
            m_HumiAlarm = Value
            NotifyPropertyChanged("HumiAlarm")
        End Set
    End Property

    Private m_TempAlarm As Command.tsAlarmValueStatus
    Public Property TempAlarm() As Command.tsAlarmValueStatus
        Get
            Return m_TempAlarm
        End Get
        Set(ByVal Value As Command.tsAlarmValueStatus)
            m_TempAlarm = Value
            NotifyPropertyChanged("TempAlarm")
        End Set
    End Property

    Private m_CalcAlarm As Command.tsAlarmValueStatus
    Public Property CalcAlarm() As Command.tsAlarmValueStatus
        Get
            Return m_CalcAlarm
        End Get
        Set(ByVal Value As Command.tsAlarmValueStatus)
            m_CalcAlarm = Value
            m_CalcAlarm = Value
            NotifyPropertyChanged("CalcAlarm")
        End Set
    End Property

End Class

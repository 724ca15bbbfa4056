Imports System.IO
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Security.permissions
Imports System.DateTime


Partial Public Class frmExtraMain
    Inherits System.Windows.Forms.Form

#Region "Variable declarations"

    ' *********************************************************************************************************
    ' FUNCTION: ClassTab9
    ' 
    ' 1. Declare the variables which are used in form
    ' *********************************************************************************************************


    Public Shared HW4ErrNr As StrHelpCode

    ''' <summary>
    ''' Raised by the test alarm link of the alarm page; the main window handles it. Raising it with no
    ''' handler attached does nothing.
    ''' </summary>
    Public Event TestAlarm As TestAlarmEventHandler

    '############## BEGIN 1\3       ######################
    '*******************************************************
    '* weitere Eigenschaften für die Registerkarte Optionen
    Private meOldTab As Byte
    ''' <summary>
    ''' Declared with Dim at class level, so it is Private to this form.
    ''' </summary>
    Dim m_AlarmSettings As Alarm.AlarmSettings


    ''' <summary>
    ''' Declared with Dim at class level, this is Private and starts at 0.
    ''' </summary>
    Dim ChangeLabel As Double
    ''' <summary>
    ''' This starts at 0, so 0 is also the value before any selection has been made.
    ''' </summary>
    Dim meSelctedLabel As Integer

#End Region

#Region "*** plist frmExtraMain - Declarations TabOptPcol ***"

    '############## END 3\3       ######################

    ' Stores HW4 synch path to allow redo action
    Private _SynchPathBackup As String

#End Region

#Region "*** plist frmMain  - Declarations ***"

    '##################  END Form Option ############################



#End Region

End Class

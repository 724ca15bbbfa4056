Imports System.Runtime.InteropServices

''' <summary>
''' Lets the main window hear of USB devices that are plugged in: after
''' RegisterUsbDeviceNotification Windows sends it WM_DEVICECHANGE with DBT_DEVICEARRIVAL and a
''' DEV_BROADCAST_DEVICEINTERFACE in LParam (see frmMain.WndProc). Where user32 has no
''' RegisterDeviceNotification (not Windows), no notification is registered and none arrive.
''' </summary>
Public Class UsbNotification

  Public Const WM_DEVICECHANGE As Integer = &H219
  Public Const DBT_DEVICEARRIVAL As Integer = &H8000
  Private Const DBT_DEVTYP_DEVICEINTERFACE As Integer = 5
  Private Shared ReadOnly GUID_DEVINTERFACE_USB_DEVICE As New Guid("A5DCBF10-6530-11D2-901F-00C04FB951ED")

  Private Shared m_NotificationHandle As IntPtr = IntPtr.Zero

  ''' <summary>The device interface a WM_DEVICECHANGE message names; Name is its path.</summary>
  <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
  Public Class DEV_BROADCAST_DEVICEINTERFACE
    Public Size As Integer
    Public DeviceType As Integer
    Public Reserved As Integer
    Public ClassGuid As Guid
    <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=255)>
    Public Name As String
  End Class

  <DllImport("user32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
  Private Shared Function RegisterDeviceNotification(ByVal hRecipient As IntPtr, ByVal NotificationFilter As IntPtr, ByVal Flags As Integer) As IntPtr
  End Function

  <DllImport("user32.dll", SetLastError:=True)>
  Private Shared Function UnregisterDeviceNotification(ByVal Handle As IntPtr) As Boolean
  End Function

  ''' <summary>Registers the window WindowHandle for the arrival of USB devices.</summary>
  Public Shared Sub RegisterUsbDeviceNotification(ByVal WindowHandle As IntPtr)
    Dim Filter As New DEV_BROADCAST_DEVICEINTERFACE
    Filter.Size = Marshal.SizeOf(Filter)
    Filter.DeviceType = DBT_DEVTYP_DEVICEINTERFACE
    Filter.ClassGuid = GUID_DEVINTERFACE_USB_DEVICE
    Filter.Name = ""
    Dim Buffer As IntPtr = Marshal.AllocHGlobal(Filter.Size)
    Try
      Marshal.StructureToPtr(Filter, Buffer, False)
      m_NotificationHandle = RegisterDeviceNotification(WindowHandle, Buffer, 0)
    Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
      m_NotificationHandle = IntPtr.Zero
    Finally
      Marshal.FreeHGlobal(Buffer)
    End Try
  End Sub

  Public Shared Sub UnregisterUsbDeviceNotification()
    If m_NotificationHandle <> IntPtr.Zero Then
      UnregisterDeviceNotification(m_NotificationHandle)
      m_NotificationHandle = IntPtr.Zero
    End If
  End Sub

End Class

''' <summary>
''' Hands a call on to the UI thread (frmProgress.SetProgressBar from a worker thread).
''' </summary>
Public Delegate Sub threadDelegate()

''' <summary>
''' Runs the end of a dongle firmware update on the UI thread (frmWirelessSearch).
''' </summary>
Public Delegate Sub UpdateComplete()

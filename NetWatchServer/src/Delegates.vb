''' <summary>Shows a line received by the listener (###MSG###, a received file) in the Messages box.</summary>
Public Delegate Sub ShowMessageCallback(ByVal text As String)
''' <summary>Shows a message or diagnostic raised by the UNOLibs file server in the Messages box.</summary>
Public Delegate Sub ShowMessageCallback_Uno(ByVal text As String)
''' <summary>Adds a client that answered CONNECT to the active list.</summary>
Public Delegate Sub UpdateActiveList(ByVal host As String)
Public Delegate Sub SetParameterValueDelegate(ByVal value As String)

''' <summary>
''' Holds process-wide state shared by the client forms: connection flags, ports, the discovered
''' server name, local identity, the main window and CLIENT. WhoIsServer writes ServerName and
''' ConnectedToServer, and the send paths read them.
''' </summary>
Module Globals
    Public Called As Boolean = False
    Public ExCalled As Boolean = False
    Public ConnectedToServer As Boolean = False
    Public listening As Boolean = False
    Public Shut As Boolean = False
    Public frmcleint As cleint
    Public IncomingPort As Integer
    Public OutGoingPort As Integer
    Public FilePort As Integer
    Public DeskTopPort As Integer
    Public myip As String
    Public ServerName As String
    Public m_local_domain_name As String
    Public m_local_computer_name As String
    Public CLIENT As UNOLibs.Net.ClientClass

End Module

Imports System.Data.OleDb
Imports System.Threading

''' <summary>
''' State shared by the server's forms: the database connection, the four TCP ports read by
''' Server.getPort, this computer's name and domain, and the values the worker threads read
''' (Client, Action, MESS, FILENAME) because their methods take no parameters.
''' </summary>
Public Module Connection
    ''' <summary>The inventory database; Connect creates it, and each user opens and closes it.</summary>
    Public cn As OleDbConnection

    Public IncomingPort As Integer
    Public OutGoingPort As Integer
    Public FilePort As Integer
    Public DeskTopPort As Integer

    Public m_local_domain_name As String
    Public m_local_computer_name As String
    ''' <summary>The computer whose inventory InvenTory shows.</summary>
    Public InventoryCompName As String

    ''' <summary>Host name that Server.SendMessage sends Action to.</summary>
    Public Client As String
    Public Action As String
    Public MESS As String
    ''' <summary>Name of the file announced by ###FILE###, received next on FilePort.</summary>
    Public FILENAME As String
    ''' <summary>True while a message is sent to every client, so no confirmation is shown per client.</summary>
    Public SendingToAll As Boolean

    ''' <summary>Names of the clients that answered CONNECT.</summary>
    Public activeList As List(Of String)
    Public ListDesktop As List(Of String)
    Public trSendMessage As Thread
    Public frmServer As Server
    Public UnoClient As UNOLibs.Net.ClientClass

    ''' <summary>"Y" while the licence is a demo, "N" once registered.</summary>
    Public demo As String
    ''' <summary>Number of clients the licence allows.</summary>
    Public Noc As Integer
    ''' <summary>Set when Settings restarts the program.</summary>
    Public Shut As Boolean

    ''' <summary>
    ''' Creates the connection to the inventory database, the Access file Netwatch.mdb beside the
    ''' program; it is left closed.
    ''' </summary>
    Public Sub Connect()
        cn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IO.Path.Combine(IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location), "Netwatch.mdb"))
    End Sub
End Module

' Stand-in for System.Data.OleDb (which Mono does not implement), compiled into the server. It
' hands every call on to SQLite through Mono.Data.Sqlite: the "Data Source" of the connection
' string names the database file, and a missing file is created from the schema script of the
' same name with the extension .sql (e.g. Netwatch.mdb from Netwatch.sql). "?" placeholders bind
' by position, as in OLE DB; parameter names are ignored.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Inherits DbConnection

        Private connString As String
        Private dataFile As String
        Friend ReadOnly Inner As New SqliteConnection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString() As String
            Get
                Return connString
            End Get
            Set(ByVal value As String)
                connString = value
                Dim b As New DbConnectionStringBuilder()
                b.ConnectionString = value
                dataFile = CStr(b("Data Source")).Replace("\"c, Path.DirectorySeparatorChar)
                Inner.ConnectionString = "Data Source=" & dataFile & ";Version=3"
            End Set
        End Property

        Public Overrides Sub Open()
            If Not File.Exists(dataFile) Then
                Dim schema As String = File.ReadAllText(Path.ChangeExtension(dataFile, ".sql"))
                Inner.Open()
                Using cmd As New SqliteCommand(schema, Inner)
                    cmd.ExecuteNonQuery()
                End Using
                Return
            End If
            Inner.Open()
        End Sub

        Public Overrides Sub Close()
            Inner.Close()
        End Sub

        Public Overrides ReadOnly Property State() As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Overrides ReadOnly Property Database() As String
            Get
                Return Inner.Database
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource() As String
            Get
                Return dataFile
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion() As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Me, Inner.BeginTransaction())
        End Function

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return New OleDbTransaction(Me, Inner.BeginTransaction(isolationLevel))
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand() With {.Connection = Me}
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class OleDbTransaction
        Inherits DbTransaction

        Private ReadOnly conn As OleDbConnection
        Friend ReadOnly Inner As SqliteTransaction

        Friend Sub New(ByVal connection As OleDbConnection, ByVal transaction As SqliteTransaction)
            conn = connection
            Inner = transaction
        End Sub

        Protected Overrides ReadOnly Property DbConnection() As DbConnection
            Get
                Return conn
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel() As IsolationLevel
            Get
                Return Inner.IsolationLevel
            End Get
        End Property

        Public Overrides Sub Commit()
            Inner.Commit()
        End Sub

        Public Overrides Sub Rollback()
            Inner.Rollback()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits ObjectModel.Collection(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter(parameterName, value)
            Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbCommand
        Inherits DbCommand

        Private ReadOnly inner As New SqliteCommand()
        Private conn As OleDbConnection
        Private ReadOnly params As New OleDbParameterCollection()
        Private tran As OleDbTransaction

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction)
            Me.New(cmdText, connection)
            DbTransaction = transaction
        End Sub

        Public Shadows Property Connection() As OleDbConnection
            Get
                Return conn
            End Get
            Set(ByVal value As OleDbConnection)
                conn = value
                inner.Connection = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return params
            End Get
        End Property

        ' Hands the parameters on unnamed, so that SQLite binds them to the "?" marks in order.
        Private Sub BindParameters()
            inner.Parameters.Clear()
            For Each p As OleDbParameter In params
                inner.Parameters.Add(New SqliteParameter() With {.Value = If(p.Value, DBNull.Value)})
            Next
        End Sub

        Public Overrides Property CommandText() As String
            Get
                Return inner.CommandText
            End Get
            Set(ByVal value As String)
                inner.CommandText = value
            End Set
        End Property

        Public Overrides Property CommandTimeout() As Integer
            Get
                Return inner.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                inner.CommandTimeout = value
            End Set
        End Property

        Public Overrides Property CommandType() As CommandType
            Get
                Return inner.CommandType
            End Get
            Set(ByVal value As CommandType)
                inner.CommandType = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible() As Boolean

        Public Overrides Property UpdatedRowSource() As UpdateRowSource
            Get
                Return inner.UpdatedRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                inner.UpdatedRowSource = value
            End Set
        End Property

        Protected Overrides Property DbConnection() As DbConnection
            Get
                Return conn
            End Get
            Set(ByVal value As DbConnection)
                Connection = CType(value, OleDbConnection)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
            Get
                Return inner.Parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction() As DbTransaction
            Get
                Return tran
            End Get
            Set(ByVal value As DbTransaction)
                tran = CType(value, OleDbTransaction)
                inner.Transaction = If(tran Is Nothing, Nothing, tran.Inner)
            End Set
        End Property

        Public Overrides Sub Cancel()
            inner.Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New SqliteParameter()
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            BindParameters()
            Return inner.ExecuteReader(behavior)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            BindParameters()
            Return inner.ExecuteNonQuery()
        End Function

        Public Overrides Function ExecuteScalar() As Object
            BindParameters()
            Return inner.ExecuteScalar()
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Me.New(New OleDbCommand(selectCommandText, selectConnection))
        End Sub
    End Class
End Namespace

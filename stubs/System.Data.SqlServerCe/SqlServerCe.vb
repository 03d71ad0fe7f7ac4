' Stand-in for SQL Server Compact, which has no build for this machine: only the members that the
' program calls, handing on to SQLite through Mono.Data.Sqlite. A database keeps its .sdf name.
Imports Mono.Data.Sqlite

Friend Module modSqlCeConnStr
    ''' <summary>
    ''' The SQLite form of a SQL Server Compact connection string: the data source with "/" for
    ''' "\" (native SQLite does not see MONO_IOMAP); a password is not kept.
    ''' </summary>
    Friend Function ToSqlite(ByVal cConnStr As String) As String
        Dim oBuilder As New Common.DbConnectionStringBuilder()
        oBuilder.ConnectionString = cConnStr
        Dim cFile As String = CStr(oBuilder("Data Source")).Replace("\", "/")
        Return "Data Source=" & cFile & ";Version=3"
    End Function

    Friend Function DataSourceFile(ByVal cConnStr As String) As String
        Return ToSqlite(cConnStr).Split(";"c)(0).Substring("Data Source=".Length)
    End Function
End Module

Public NotInheritable Class SqlCeConnection
    Implements IDisposable

    Friend zo_Conn As SqliteConnection
    Private zc_ConnStr As String

    Public Sub New(ByVal cConnStr As String)
        ConnectionString = cConnStr
    End Sub

    Public Property ConnectionString() As String
        Get
            Return zc_ConnStr
        End Get
        Set(ByVal value As String)
            zc_ConnStr = value
            zo_Conn = New SqliteConnection(ToSqlite(value))
        End Set
    End Property

    Public ReadOnly Property State() As ConnectionState
        Get
            Return zo_Conn.State
        End Get
    End Property

    Public Sub Open()
        If Not IO.File.Exists(DataSourceFile(zc_ConnStr)) Then
            Throw New SqlCeException("The database file cannot be found: " & DataSourceFile(zc_ConnStr))
        End If
        zo_Conn.Open()
    End Sub

    Public Function BeginTransaction() As SqlCeTransaction
        Return New SqlCeTransaction(zo_Conn.BeginTransaction())
    End Function

    Public Sub Close()
        zo_Conn.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        zo_Conn.Dispose()
    End Sub
End Class

''' <summary>A transaction of one connection: rolled back when disposed before Commit.</summary>
Public NotInheritable Class SqlCeTransaction
    Implements IDisposable

    Friend ReadOnly zo_Trans As SqliteTransaction

    Friend Sub New(ByVal oTrans As SqliteTransaction)
        zo_Trans = oTrans
    End Sub

    Public Sub Commit()
        zo_Trans.Commit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        zo_Trans.Dispose()
    End Sub
End Class

Public Class SqlCeException
    Inherits Exception
    Public Sub New(ByVal cMessage As String)
        MyBase.New(cMessage)
    End Sub
End Class

Public NotInheritable Class SqlCeParameterCollection
    Private ReadOnly zo_Cmd As SqliteCommand
    Friend Sub New(ByVal oCmd As SqliteCommand)
        zo_Cmd = oCmd
    End Sub
    ''' <summary>
    ''' Returns nothing here, whereas the library's AddWithValue returns the new SqlCeParameter. A
    ''' Nothing value is sent as DBNull.
    ''' </summary>
    Public Sub AddWithValue(ByVal cName As String, ByVal oValue As Object)
        zo_Cmd.Parameters.AddWithValue(cName, If(oValue, DBNull.Value))
    End Sub
End Class

Public NotInheritable Class SqlCeCommand
    Implements IDisposable

    Friend ReadOnly zo_Cmd As SqliteCommand

    Public Sub New(ByVal cSql As String, ByVal oConn As SqlCeConnection)
        zo_Cmd = New SqliteCommand(cSql, oConn.zo_Conn)
    End Sub

    Public Sub New(ByVal cSql As String, ByVal oConn As SqlCeConnection, ByVal oTrans As SqlCeTransaction)
        zo_Cmd = New SqliteCommand(cSql, oConn.zo_Conn, oTrans.zo_Trans)
    End Sub

    Public ReadOnly Property Parameters() As SqlCeParameterCollection
        Get
            Return New SqlCeParameterCollection(zo_Cmd)
        End Get
    End Property

    Public Function ExecuteNonQuery() As Integer
        Return zo_Cmd.ExecuteNonQuery()
    End Function

    Public Function ExecuteScalar() As Object
        Return zo_Cmd.ExecuteScalar()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        zo_Cmd.Dispose()
    End Sub
End Class

Public NotInheritable Class SqlCeDataAdapter
    Implements IDisposable

    Private ReadOnly zo_Adapter As SqliteDataAdapter

    Public Sub New(ByVal cSql As String, ByVal oConn As SqlCeConnection)
        zo_Adapter = New SqliteDataAdapter(cSql, oConn.zo_Conn)
    End Sub

    Public Sub New(ByVal oCmd As SqlCeCommand)
        zo_Adapter = New SqliteDataAdapter(oCmd.zo_Cmd)
    End Sub

    Public Function Fill(ByVal oTable As DataTable) As Integer
        Return zo_Adapter.Fill(oTable)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        zo_Adapter.Dispose()
    End Sub
End Class

Public NotInheritable Class SqlCeEngine
    Implements IDisposable

    Private ReadOnly zc_ConnStr As String

    Public Sub New(ByVal cConnStr As String)
        zc_ConnStr = cConnStr
    End Sub

    Public Sub CreateDatabase()
        Dim cFile As String = DataSourceFile(zc_ConnStr)
        If IO.File.Exists(cFile) Then Throw New SqlCeException("The database file already exists: " & cFile)
        SqliteConnection.CreateFile(cFile)
    End Sub

    ''' <summary>
    ''' Compacts the database in place (SQLite VACUUM); a new connection string is not taken.
    ''' </summary>
    Public Sub Compact(ByVal cConnStr As String)
        Using oConn As New SqlCeConnection(zc_ConnStr)
            oConn.Open()
            Using oCmd As New SqliteCommand("VACUUM", oConn.zo_Conn)
                oCmd.ExecuteNonQuery()
            End Using
            oConn.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Does nothing in this stub, which holds no connection or file between calls.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

' Stand-in for Jet / OLE DB (System.Data.OleDb), which Mono does not implement: classes of the
' same full names, with only the members the program calls, over Mono.Data.Sqlite. server.mdb is
' an SQLite file made from src/server.sql. Compiled into App on non-Windows builds only.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

Public Class OleDbConnection
    Friend ReadOnly Inner As New SqliteConnection

    ''' <summary>
    ''' Takes a Jet connection string and keeps only its Data Source, with |DataDirectory| as the
    ''' program's folder. As with Jet, a missing database file is an error on Open.
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            Return Inner.ConnectionString
        End Get
        Set(ByVal value As String)
            Dim jet As New DbConnectionStringBuilder()
            jet.ConnectionString = value
            Dim file As String = CStr(jet("Data Source")).Replace("|DataDirectory|", AppDomain.CurrentDomain.BaseDirectory)
            Inner.ConnectionString = "Data Source=" & file.Replace("\", "/") & ";FailIfMissing=True;Default Timeout=30"
        End Set
    End Property

    Public Sub Open()
        Inner.Open()
    End Sub

    Public Sub Close()
        Inner.Close()
    End Sub

    Public Function CreateCommand() As OleDbCommand
        Return New OleDbCommand(Inner.CreateCommand())
    End Function
End Class

Public Class OleDbCommand
    Implements IDisposable
    Friend ReadOnly Inner As SqliteCommand
    Public ReadOnly Parameters As OleDbParameterCollection

    Friend Sub New(ByVal command As SqliteCommand)
        Inner = command
        Parameters = New OleDbParameterCollection(command)
    End Sub

    Public Property CommandText() As String
        Get
            Return Inner.CommandText
        End Get
        Set(ByVal value As String)
            Inner.CommandText = value
        End Set
    End Property

    Public Function ExecuteReader() As OleDbDataReader
        Return New OleDbDataReader(Inner.ExecuteReader())
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Inner.Dispose()
    End Sub
End Class

''' <summary>
''' Jet binds ? parameters by position; each one is added without a name so SQLite does the same.
''' </summary>
Public Class OleDbParameterCollection
    Private ReadOnly command As SqliteCommand

    Friend Sub New(ByVal owner As SqliteCommand)
        command = owner
    End Sub

    Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
        Dim p As SqliteParameter = command.CreateParameter()
        p.Value = value
        command.Parameters.Add(p)
    End Sub
End Class

Public Class OleDbDataReader
    Private ReadOnly inner As SqliteDataReader

    Friend Sub New(ByVal reader As SqliteDataReader)
        inner = reader
    End Sub

    Public ReadOnly Property FieldCount() As Integer
        Get
            Return inner.FieldCount
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
        Get
            Return inner.GetValue(ordinal)
        End Get
    End Property

    Public Function Read() As Boolean
        Return inner.Read()
    End Function

    Public Sub Close()
        inner.Close()
    End Sub
End Class

Public Class OleDbDataAdapter
    Friend ReadOnly Inner As SqliteDataAdapter
    Public ReadOnly SelectCommand As OleDbCommand

    Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
        Dim connection As New OleDbConnection
        connection.ConnectionString = selectConnectionString
        SelectCommand = connection.CreateCommand()
        SelectCommand.CommandText = selectCommandText
        Inner = New SqliteDataAdapter(SelectCommand.Inner)
    End Sub

    Public Function Fill(ByVal dataTable As DataTable) As Integer
        Return Inner.Fill(dataTable)
    End Function

    Public Function Update(ByVal dataTable As DataTable) As Integer
        Return Inner.Update(dataTable)
    End Function
End Class

Public Class OleDbCommandBuilder
    Private ReadOnly inner As SqliteCommandBuilder

    Public Sub New(ByVal adapter As OleDbDataAdapter)
        inner = New SqliteCommandBuilder(adapter.Inner)
    End Sub
End Class

End Namespace

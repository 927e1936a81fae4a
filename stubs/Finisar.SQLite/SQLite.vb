' Stand-in for Finisar.SQLite, which no registry serves. It keeps only the members that the
' program calls and hands each of them on to Mono.Data.Sqlite; errors of the database surface as
' Finisar.SQLite.SQLiteException.
Imports System.Data.Common
Imports Native = Mono.Data.Sqlite

Namespace Finisar.SQLite

    Public Class SQLiteException
        Inherits System.Exception

        Public Sub New(ByVal message As String, ByVal inner As System.Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class SQLiteConnection
        Private ReadOnly _conn As Native.SqliteConnection

        ''' <summary>
        ''' Reads Finisar's connection string: Data Source, and New=False, which asks for an existing
        ''' file. Version and Compress change nothing.
        ''' </summary>
        Public Sub New(ByVal connectionString As String)
            Dim builder As New DbConnectionStringBuilder()
            builder.ConnectionString = connectionString
            Dim isNew As Boolean = builder.ContainsKey("New") AndAlso CStr(builder("New")).ToLower() = "true"
            _conn = New Native.SqliteConnection("Data Source=" & CStr(builder("Data Source")) & ";FailIfMissing=" & (Not isNew).ToString())
        End Sub

        Public Sub Open()
            Try
                _conn.Open()
            Catch ex As Native.SqliteException
                Throw New SQLiteException(ex.Message, ex)
            End Try
        End Sub

        Public Sub Close()
            _conn.Close()
        End Sub

        Public Function CreateCommand() As SQLiteCommand
            Return New SQLiteCommand(_conn.CreateCommand())
        End Function

        Public Function BeginTransaction() As SQLiteTransaction
            Return New SQLiteTransaction(_conn.BeginTransaction())
        End Function
    End Class

    Public Class SQLiteCommand
        Private ReadOnly _cmd As Native.SqliteCommand

        Friend Sub New(ByVal cmd As Native.SqliteCommand)
            _cmd = cmd
        End Sub

        Public Property CommandText() As String
            Get
                Return _cmd.CommandText
            End Get
            Set(ByVal value As String)
                _cmd.CommandText = value
            End Set
        End Property

        Public ReadOnly Property Parameters() As SQLiteParameterCollection
            Get
                Return New SQLiteParameterCollection(_cmd.Parameters)
            End Get
        End Property

        Public Function ExecuteReader() As SQLiteDataReader
            Try
                Return New SQLiteDataReader(_cmd.ExecuteReader())
            Catch ex As Native.SqliteException
                Throw New SQLiteException(ex.Message, ex)
            End Try
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Return _cmd.ExecuteNonQuery()
            Catch ex As Native.SqliteException
                Throw New SQLiteException(ex.Message, ex)
            End Try
        End Function
    End Class

    Public Class SQLiteParameterCollection
        Private ReadOnly _params As Native.SqliteParameterCollection

        Friend Sub New(ByVal params As Native.SqliteParameterCollection)
            _params = params
        End Sub

        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            _params.AddWithValue(name, value)
        End Sub
    End Class

    Public Class SQLiteDataReader
        Private ReadOnly _reader As Native.SqliteDataReader

        Friend Sub New(ByVal reader As Native.SqliteDataReader)
            _reader = reader
        End Sub

        ''' <summary>
        ''' Errors from reading pass through as Mono.Data.Sqlite.SqliteException in this stub,
        ''' unlike Finisar.SQLite, which reports database errors as its own SQLiteException.
        ''' </summary>
        Public Function Read() As Boolean
            Return _reader.Read()
        End Function

        Public Sub Close()
            _reader.Close()
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return _reader(name)
            End Get
        End Property
    End Class

    Public Class SQLiteTransaction
        Private ReadOnly _tr As Native.SqliteTransaction

        Friend Sub New(ByVal tr As Native.SqliteTransaction)
            _tr = tr
        End Sub

        Public Sub Commit()
            Try
                _tr.Commit()
            Catch ex As Native.SqliteException
                Throw New SQLiteException(ex.Message, ex)
            End Try
        End Sub

        ''' <summary>
        ''' In this stub, a failed rollback surfaces as Mono.Data.Sqlite.SqliteException rather than
        ''' Finisar.SQLite.SQLiteException, which is what Open, Commit and both Execute methods
        ''' raise here.
        ''' </summary>
        Public Sub Rollback()
            _tr.Rollback()
        End Sub
    End Class

End Namespace

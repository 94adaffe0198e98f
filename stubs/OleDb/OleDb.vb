' Stand-in for the OLE DB provider and the Access database, which Mono does not have. Only the
' members that the site calls; each call is handed on to SQLite through the ADO.NET provider
' "Mono.Data.Sqlite", with the same connection string as Web.config. As OLE DB does, parameters
' bind by position: each @name in the SQL becomes "?" and takes the values in the order added.
' Jet's "@@IDENTITY" becomes SQLite's "last_insert_rowid()".
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Text.RegularExpressions

Namespace System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Inner As DbConnection

        Public Sub New(connectionString As String)
            Inner = DbProviderFactories.GetFactory("Mono.Data.Sqlite").CreateConnection()
            Inner.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        Public Sub AddWithValue(parameterName As String, value As Object)
            Values.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private ReadOnly commandText As String
        Private ReadOnly connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(cmdText As String, conn As OleDbConnection)
            commandText = cmdText
            connection = conn
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Using command As DbCommand = CreateCommand()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Using command As DbCommand = CreateCommand(), reader As DbDataReader = command.ExecuteReader()
                Return New OleDbDataReader(reader)
            End Using
        End Function

        Private Function CreateCommand() As DbCommand
            Dim sql As String = Regex.Replace(commandText.Replace("@@IDENTITY", "last_insert_rowid()"), "@\w+", "?")
            Dim command As DbCommand = connection.Inner.CreateCommand()
            command.CommandText = sql
            For Each value As Object In Parameters.Values
                Dim parameter As DbParameter = command.CreateParameter()
                parameter.Value = If(value, DBNull.Value)
                command.Parameters.Add(parameter)
            Next
            Return command
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' Holds the rows read at once, so that no SQLite statement stays open: the site leaves readers
    ''' unclosed, and an open statement would keep other writes locked out, which Access does not do.
    ''' </summary>
    Public Class OleDbDataReader
        Private ReadOnly names As New List(Of String)
        Private ReadOnly rows As New List(Of Object())
        Private current As Integer = -1

        Friend Sub New(reader As DbDataReader)
            For i As Integer = 0 To reader.FieldCount - 1
                names.Add(reader.GetName(i))
            Next
            While reader.Read()
                Dim row(reader.FieldCount - 1) As Object
                reader.GetValues(row)
                rows.Add(row)
            End While
        End Sub

        Public Function Read() As Boolean
            current += 1
            Return current < rows.Count
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return rows.Count > 0
            End Get
        End Property

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return rows(current)(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return rows(current)(names.FindIndex(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase)))
            End Get
        End Property
    End Class

End Namespace

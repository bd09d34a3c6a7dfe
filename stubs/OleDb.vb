' Stand-in for the Jet OLE DB provider (System.Data.OleDb): it hands everything on to SQLite
' through Mono.Data.Sqlite. The "Access database" braneRix.mdb is really a SQLite file.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    ' The one place where Jet's connection string and Jet SQL are turned into SQLite's.
    Friend Module JetToSqlite

        ' A string literal, a quoted or [bracketed] name (left as they are), or one of the Jet forms to rewrite.
        Private ReadOnly rxJet As New Regex("('[^']*'|""[^""]*""|\[[^\]]*\])|(&)|(\bDELETE\s+\*\s*FROM\b)|(\bAUTOINCREMENT\s+PRIMARY\s+KEY\b)",
                                            RegexOptions.IgnoreCase)

        Friend Function TranslateSql(ByVal sql As String) As String
            Return rxJet.Replace(sql, AddressOf ReplaceJet)
        End Function

        Private Function ReplaceJet(ByVal m As Match) As String
            If m.Groups(2).Success Then Return "||"
            If m.Groups(3).Success Then Return "DELETE FROM"
            If m.Groups(4).Success Then Return "INTEGER PRIMARY KEY AUTOINCREMENT"
            Return m.Value
        End Function

        ' Opens the file named by Data Source in "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=...;".
        ' Like Jet, a missing file is an error; a new file is never made.
        Friend Function OpenSqlite(ByVal connectionString As String) As SqliteConnection
            Dim path As String = ""
            For Each part As String In If(connectionString, "").Split(";"c)
                Dim i As Integer = part.IndexOf("="c)
                If i > 0 AndAlso String.Compare(part.Substring(0, i).Trim(), "Data Source", True) = 0 Then
                    path = part.Substring(i + 1).Trim()
                End If
            Next
            If path = "" OrElse Not File.Exists(path) Then
                Throw New FileNotFoundException("Could not find file '" & path & "'.", path)
            End If
            Dim builder As New SqliteConnectionStringBuilder()
            builder.DataSource = path
            Dim conn As New SqliteConnection(builder.ConnectionString)
            conn.Open()
            Return conn
        End Function

    End Module

    Public Class OleDbConnection
        Private mConnectionString As String = ""
        Friend Sqlite As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            mConnectionString = connectionString
        End Sub

        Public Property ConnectionString() As String
            Get
                Return mConnectionString
            End Get
            Set(ByVal value As String)
                mConnectionString = value
            End Set
        End Property

        Public Sub Open()
            If Sqlite IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Sqlite = OpenSqlite(mConnectionString)
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then
                Sqlite.Close()
                Sqlite = Nothing
            End If
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend Values As New List(Of Object)

        ' Jet binds the "?" markers by position, so the name is not used.
        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            Values.Add(value)
        End Sub

        Public Sub Clear()
            Values.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Private mParameters As New OleDbParameterCollection

        Public Property Connection As OleDbConnection
        Public Property CommandText As String

        Public Sub New()
        End Sub

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        Private Function MakeCommand() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Sqlite Is Nothing Then
                Throw New InvalidOperationException("The connection is not open.")
            End If
            Dim cmd As SqliteCommand = Connection.Sqlite.CreateCommand()
            cmd.CommandText = TranslateSql(CommandText)
            For Each value As Object In mParameters.Values
                ' A parameter without a name is bound to the next "?" in order.
                Dim p As New SqliteParameter()
                p.Value = If(value, DBNull.Value)
                cmd.Parameters.Add(p)
            Next
            Return cmd
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(MakeCommand().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = MakeCommand()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function
    End Class

    Public Class OleDbDataReader
        Private mReader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            mReader = reader
        End Sub

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return mReader.HasRows
            End Get
        End Property

        Public Function Read() As Boolean
            Return mReader.Read()
        End Function

        Public ReadOnly Property FieldCount() As Integer
            Get
                Return mReader.FieldCount
            End Get
        End Property

        Public Function GetName(ByVal index As Integer) As String
            Return mReader.GetName(index)
        End Function

        ' Column names are matched whatever their case, as in Jet.
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                For i As Integer = 0 To mReader.FieldCount - 1
                    If String.Compare(mReader.GetName(i), name, True) = 0 Then Return Item(i)
                Next
                Throw New IndexOutOfRangeException(name)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Try
                    Return mReader.GetValue(index)
                Catch ex As FormatException
                    ' A DATETIME column holding text SQLite's reader does not take (the app writes
                    ' 'yyyy/MM/dd HH:mm:ss' and Now()): read it as Jet would, as a date.
                    Return Date.Parse(mReader.GetString(index))
                End Try
            End Get
        End Property

        Public Sub Close()
            mReader.Close()
        End Sub
    End Class

End Namespace

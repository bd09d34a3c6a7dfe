' Stand-in for ADOX (ADO Extensions for DDL) over the Jet provider: it hands everything on to SQLite
' through Mono.Data.Sqlite. The "Access database" braneRix.mdb is really a SQLite file.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports Mono.Data.Sqlite

Namespace ADOX

    Public Enum DataTypeEnum
        adInteger = 3
        adWChar = 130
        adVarWChar = 202
    End Enum

    Public Enum ColumnAttributesEnum
        adColFixed = 1
        adColNullable = 2
    End Enum

    Public Class Catalog
        ' An ADODB.Connection, opened before it is set here.
        Public Property ActiveConnection As Object

        Public Sub New()
        End Sub

        Private mTables As Tables

        ' The table list is read on first use and kept until Tables.Refresh, as in ADOX.
        Public ReadOnly Property Tables() As Tables
            Get
                If mTables Is Nothing Then
                    mTables = New Tables(CType(ActiveConnection, ADODB.Connection).Sqlite)
                    mTables.Refresh()
                End If
                Return mTables
            End Get
        End Property
    End Class

    Public Class Tables
        Private ReadOnly mSqlite As SqliteConnection
        Private ReadOnly mNames As New List(Of String)

        Friend Sub New(ByVal conn As SqliteConnection)
            mSqlite = conn
        End Sub

        ' Looking up a table that is not in the list throws, as in ADOX.
        Default Public ReadOnly Property Item(ByVal name As String) As Table
            Get
                Dim found As String = mNames.Find(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
                If found Is Nothing Then
                    Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & name)
                End If
                Dim tbl As New Table
                tbl.Name = found
                tbl.Columns.Sqlite = mSqlite
                Return tbl
            End Get
        End Property

        Public Sub Refresh()
            mNames.Clear()
            Using cmd As SqliteCommand = mSqlite.CreateCommand()
                cmd.CommandText = "SELECT name FROM sqlite_master WHERE type = 'table'"
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    Do While reader.Read()
                        mNames.Add(CStr(reader("name")))
                    Loop
                End Using
            End Using
        End Sub
    End Class

    Public Class Table
        Private mColumns As New Columns(Me)

        Public Property Name As String

        Public Sub New()
        End Sub

        Public ReadOnly Property Columns() As Columns
            Get
                Return mColumns
            End Get
        End Property
    End Class

    Public Class Columns
        Implements IEnumerable

        Private mTable As Table
        Friend Sqlite As SqliteConnection

        Friend Sub New(ByVal table As Table)
            mTable = table
        End Sub

        ' Gives the table's current columns (by name).
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New List(Of Column)
            If Sqlite IsNot Nothing Then
                Using cmd As SqliteCommand = Sqlite.CreateCommand()
                    cmd.CommandText = "PRAGMA table_info([" & mTable.Name & "])"
                    Using reader As SqliteDataReader = cmd.ExecuteReader()
                        Do While reader.Read()
                            list.Add(New Column With {.Name = CStr(reader("name"))})
                        Loop
                    End Using
                End Using
            End If
            Return list.GetEnumerator()
        End Function

        ' Adds the column to the table. Its own Type and DefinedSize are used; the type given
        ' here is only the default. Nullable is SQLite's default.
        Public Sub Append(ByVal column As Column, ByVal type As DataTypeEnum)
            If column.Type <> 0 Then type = column.Type
            Dim sqlType As String
            If type = DataTypeEnum.adInteger Then
                sqlType = "INTEGER"
            Else
                sqlType = "TEXT(" & column.DefinedSize & ")"
            End If
            Using cmd As SqliteCommand = Sqlite.CreateCommand()
                cmd.CommandText = "ALTER TABLE [" & mTable.Name & "] ADD COLUMN [" & column.Name & "] " & sqlType
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Class

    Public Class Column
        Public Property Name As String
        Public Property Type As DataTypeEnum
        Public Property DefinedSize As Integer
        Public Property Attributes As ColumnAttributesEnum

        Public Sub New()
        End Sub
    End Class

End Namespace

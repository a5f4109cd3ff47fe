' Stand-in for System.Data.OleDb and the Jet engine, which Mono cannot provide: only the members
' that Module1 calls. The SQL and its positional "?" values are handed on to SQLite through
' Mono.Data.Sqlite, so the .mdb files in WorkData are SQLite databases.
Imports System.Data
Imports Mono.Data.Sqlite

Namespace Global.OleDb
    Public Enum OleDbType
        LongVarWChar = 203
    End Enum

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Sqlite As SqliteConnection

        ''' <summary>
        ''' Only the connection string's Data Source is used; Windows separators in it are turned
        ''' into this system's.
        ''' </summary>
        Public Sub New(ByVal ConnectionString As String)
            Dim Source As String = ""
            For Each Part As String In ConnectionString.Split(";"c)
                Dim Pair As String() = Part.Split(New Char() {"="c}, 2)
                If Pair.Length = 2 AndAlso Pair(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then Source = Pair(1).Trim()
            Next
            Source = Source.Replace("\"c, IO.Path.DirectorySeparatorChar)
            Sqlite = New SqliteConnection("Data Source=" & Source & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        ''' <summary>
        ''' Type is ignored here, unlike OLE DB, which binds the value as the declared OleDbType;
        ''' the value reaches SQLite as it stands.
        ''' </summary>
        Public Function Add(ByVal Name As String, ByVal Type As OleDbType) As OleDbParameter
            Dim Parameter As New OleDbParameter
            Items.Add(Parameter)
            Return Parameter
        End Function

        ''' <summary>
        ''' Unlike OLE DB, which infers the OleDbType from the value, this marks every value
        ''' LongVarWChar, which has no effect because Add ignores it.
        ''' </summary>
        Public Function AddWithValue(ByVal Name As String, ByVal Value As Object) As OleDbParameter
            Dim Parameter As OleDbParameter = Add(Name, OleDbType.LongVarWChar)
            Parameter.Value = Value
            Return Parameter
        End Function
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
            Me.CommandText = CommandText
            Me.Connection = Connection
        End Sub

        ''' <summary>
        ''' The "?" markers are bound in the order the parameters were added, as OLE DB does.
        ''' </summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim Command As New SqliteCommand(CommandText, Connection.Sqlite)
            For Each Parameter As OleDbParameter In Parameters.Items
                Command.Parameters.Add(New SqliteParameter With {.Value = Parameter.Value})
            Next
            Return Command
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using Command As SqliteCommand = ToSqlite()
                Return Command.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ToSqlite().ExecuteReader())
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Reader As SqliteDataReader

        Friend Sub New(ByVal Reader As SqliteDataReader)
            Me.Reader = Reader
        End Sub

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal Name As String) As Object
            Get
                Return Reader(Name)
            End Get
        End Property

        Public Sub Close()
            Reader.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Function Fill(ByVal DataSet As DataSet) As Integer
            Using Adapter As New SqliteDataAdapter(SelectCommand.ToSqlite())
                Return Adapter.Fill(DataSet)
            End Using
        End Function
    End Class
End Namespace

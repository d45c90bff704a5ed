' Stand-in for Jet OLE DB (the Access engine, which exists on Windows only): the System.Data.OleDb
' members that EvlaLio calls, compiled into EvlaLio where the build is not on Windows, handing the
' work on to SQLite through Mono.Data.Sqlite. Database.mdb is then an SQLite file.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As SqliteConnection
        Private ReadOnly Percorso As String

        Public Sub New(ByVal connectionString As String)
            For Each parte As String In connectionString.Split(";"c)
                If parte.Trim().StartsWith("Data Source=", StringComparison.OrdinalIgnoreCase) Then
                    Percorso = parte.Substring(parte.IndexOf("="c) + 1).Trim().Replace("\", "/")
                End If
            Next
            Sqlite = New SqliteConnection("Data Source=" & Percorso & ";Version=3;Default Timeout=10")
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            ' Jet refuses a missing file, where SQLite would create an empty one.
            If Not IO.File.Exists(Percorso) Then
                Throw New IO.FileNotFoundException("Could not find file '" & Percorso & "'.", Percorso)
            End If
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly Testo As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Testo = sql
            Me.Connection = connection
        End Sub

        Private Function Comando() As SqliteCommand
            Dim cmd As New SqliteCommand(Testo, Connection.Sqlite)
            ' Jet's parameters are positional "?" marks: they are bound in the order they were added.
            For Each valore As Object In Parameters.Valori
                cmd.Parameters.Add(New SqliteParameter With {.Value = valore})
            Next
            Return cmd
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Comando().ExecuteReader())
        End Function

        Public Function ExecuteScalar() As Object
            Return Comando().ExecuteScalar()
        End Function
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Valori As New List(Of Object)

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Valori.Add(value)
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Lettore As SqliteDataReader

        Friend Sub New(ByVal lettore As SqliteDataReader)
            Me.Lettore = lettore
        End Sub

        Public Function Read() As Boolean
            Return Lettore.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return Lettore.GetValue(ordinal)
            End Get
        End Property

        Public Sub Close()
            Lettore.Close()
        End Sub
    End Class

    ' Only a type: the code assigns the result of ExecuteScalar (Nothing) to it.
    Public Class OleDbDataAdapter
    End Class
End Namespace

' STAND-IN, not Microsoft's code: Microsoft Jet OLE DB (the local Access database) cannot be had here, and
' Mono's System.Data.OleDb throws NotImplementedException. This global namespace OleDb holds only the
' members that DataBase.vb calls, and runs them on a SQLite file (the "Data Source" of the Jet connection
' string) through Mono.Data.Sqlite.
Imports Mono.Data.Sqlite

Namespace OleDb

    Public Class OleDbConnection
        Friend Conn As New SqliteConnection
        Private myConStr As String

        Public Property ConnectionString() As String
            Get
                Return myConStr
            End Get
            Set(ByVal value As String)
                myConStr = value
                Dim b As New System.Data.Common.DbConnectionStringBuilder()
                b.ConnectionString = value
                Conn.ConnectionString = "Data Source=" & CStr(b("Data Source")).Replace("\", "/")
            End Set
        End Property

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Conn.State
            End Get
        End Property

        Public Sub Open()
            Conn.Open()
        End Sub

        Public Sub Close()
            Conn.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Connection As OleDbConnection
        Public CommandText As String

        Public Function ExecuteNonQuery() As Integer
            Using c As New SqliteCommand(CommandText, Connection.Conn)
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using c As New SqliteCommand(CommandText, Connection.Conn)
                Return c.ExecuteScalar()
            End Using
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public SelectCommand As OleDbCommand

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Using a As New SqliteDataAdapter(SelectCommand.CommandText, SelectCommand.Connection.Conn)
                Return a.Fill(dataSet, srcTable)
            End Using
        End Function
    End Class

End Namespace

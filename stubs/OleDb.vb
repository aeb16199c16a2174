' Stand-in for the System.Data.OleDb members that Database.vb calls, since Mono does not implement
' OleDb and the Jet engine cannot be had. It hands on to SQLite (Mono.Data.Sqlite) on the file
' that the connection string's Data Source names; SQLite binds the "?" placeholders by position.

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Connection As Mono.Data.Sqlite.SqliteConnection

        Public Sub New(ByVal ConnectionString As String)
            Dim strFile As String = String.Empty
            For Each Part As String In ConnectionString.Split(";"c)
                If Part.Trim().StartsWith("Data Source=", StringComparison.OrdinalIgnoreCase) Then strFile = Part.Substring(Part.IndexOf("="c) + 1).Replace("\", "/")
            Next
            Connection = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strFile & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Parameters As Mono.Data.Sqlite.SqliteParameterCollection

        Friend Sub New(ByVal Parameters As Mono.Data.Sqlite.SqliteParameterCollection)
            Me.Parameters = Parameters
        End Sub

        Public Sub AddWithValue(ByVal Name As String, ByVal Value As Object)
            Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = Value})
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly m_Command As Mono.Data.Sqlite.SqliteCommand
        Public ReadOnly Property Parameters As OleDbParameterCollection

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
            m_Command = New Mono.Data.Sqlite.SqliteCommand(CommandText, Connection.Connection)
            Parameters = New OleDbParameterCollection(m_Command.Parameters)
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return m_Command.ExecuteNonQuery()
        End Function
    End Class

End Namespace

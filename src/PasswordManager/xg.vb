Imports Microsoft.Data.Sqlite
Namespace PasswordManager.xg
    ''' <summary>
    ''' Shared settings: mdf is the connection string of the database, v holds the cache entries.
    ''' </summary>
    Public Class gg
        Public Shared mdf As String
        Public Class v
            '查询条件
            Public Shared bfa As String
        End Class
    End Class

    ''' <summary>
    ''' Data access. The program's own OleDb database is replaced here by SQLite, which runs under Mono.
    ''' </summary>
    Public Class dt
        Public Shared Function GetDataTable(ByVal sql As String, ByVal connectionString As String) As DataTable
            Using conn As New SqliteConnection(connectionString), cmd As New SqliteCommand(sql, conn)
                conn.Open()
                Dim table As New DataTable()
                table.Load(cmd.ExecuteReader())
                Return table
            End Using
        End Function
    End Class

    Public Class tl
        ''' <summary>
        ''' Writes value into the cache entry passed in.
        ''' </summary>
        Public Shared Sub Modify(ByRef entry As String, ByVal value As String)
            entry = value
        End Sub
    End Class
End Namespace

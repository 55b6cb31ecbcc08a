' Stand-in for Jet Replication Objects (JRO, COM): JetEngine.CompactDatabase writes a compacted copy of a ".mdb",
' which with the Jet OLE DB stand-in is an SQLite file, so the copy is made with VACUUM INTO.
Imports System.Data.OleDb
Imports Mono.Data.Sqlite

Namespace Global.JRO

    Public Class JetEngine

        Public Sub CompactDatabase(SourceConnection As String, Destconnection As String)
            Dim src = OleDbConnection.PathOf(SourceConnection), dst = OleDbConnection.PathOf(Destconnection)
            If Not IO.File.Exists(src) Then Throw New IO.FileNotFoundException("Could not find file '" & src & "'.", src)
            If IO.File.Exists(dst) Then Throw New IO.IOException("Database already exists.")
            Using cn As New SqliteConnection("Data Source=" & src & ";Version=3;Pooling=False"), cmd = cn.CreateCommand()
                cn.Open()
                cmd.CommandText = "VACUUM INTO @dst"
                cmd.Parameters.AddWithValue("@dst", dst)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

    End Class

End Namespace

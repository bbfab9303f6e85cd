' Stand-in for JRO (Microsoft Jet and Replication Objects, a COM library): JetEngine's
' CompactDatabase writes a compacted copy of the SQLite file behind a Jet connection string
' (VACUUM INTO), as Jet writes a compacted copy of an .mdb.
Imports Mono.Data.Sqlite

Namespace Global.JRO

    Public Class JetEngine
        Public Sub CompactDatabase(sourceConnection As String, destConnection As String)
            Dim source = System.Data.OleDb.OleDbConnection.FilePath(sourceConnection)
            Dim destination = System.Data.OleDb.OleDbConnection.FilePath(destConnection)
            If Not IO.File.Exists(source) Then Throw New IO.FileNotFoundException("Could not find file '" & source & "'.", source)
            If IO.File.Exists(destination) Then Throw New InvalidOperationException("Database already exists.")
            Using conn As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = source}.ConnectionString)
                conn.Open()
                Using cmd = conn.CreateCommand()
                    cmd.CommandText = "VACUUM INTO @file"
                    cmd.Parameters.Add(New SqliteParameter("@file", destination))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class

    Public Class JetEngineClass
        Inherits JetEngine
    End Class

End Namespace

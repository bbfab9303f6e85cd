''' <summary>
''' Gives each test the database the program ships with (fresh.mdb, a copy of src/paiban.mdb) in
''' the program's folder, Application.StartupPath, which is the test host's folder here. The
''' program's exe goes there too, and |DataDirectory| points there, as when the program runs.
''' </summary>
Public Module Db
    Public Sub Fresh()
        Ui.Reset()
        AppDomain.CurrentDomain.SetData("DataDirectory", Application.StartupPath)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "fresh.mdb"), IO.Path.Combine(Application.StartupPath, "paiban.mdb"), True)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "auto_shifts_table.exe"), IO.Path.Combine(Application.StartupPath, "auto_shifts_table.exe"), True)
    End Sub

    ''' <summary>Runs SQLite SQL on the program's paiban.mdb, values bound to ? in order.</summary>
    Public Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim table As New DataTable
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "paiban.mdb"))
            Dim command As New Mono.Data.Sqlite.SqliteCommand(sql, connection)
            For Each value In values
                command.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = value})
            Next
            Using adapter As New Mono.Data.Sqlite.SqliteDataAdapter(command)
                adapter.Fill(table)
            End Using
        End Using
        Return table
    End Function
End Module

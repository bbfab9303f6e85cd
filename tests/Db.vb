''' <summary>Gives each test the database the program ships with (fresh.mdb, a copy of src/paiban.mdb).</summary>
Public Module Db
    Public Sub Fresh()
        Ui.Reset()
        For Each folder In New String() {AppDomain.CurrentDomain.BaseDirectory, Application.StartupPath}
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "fresh.mdb"), IO.Path.Combine(folder, "paiban.mdb"), True)
        Next
    End Sub

    Public Function Query(ByVal sql As String) As DataTable
        Dim table As New DataTable
        Using adapter As New OleDb.OleDbDataAdapter(sql, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=|DataDirectory|\paiban.mdb")
            adapter.Fill(table)
        End Using
        Return table
    End Function
End Module

Imports auto_shifts_table.My

Public Class EmployeeTests
    Public Sub New()
        Db.Fresh()
    End Sub

    ''' <summary>Opens the employee window from the main window's menu.</summary>
    Private Function OpenEmployees() As Formry
        MyProject.Forms.Form1.Show()
        MyProject.Forms.Form1.FormryToolStripMenuItem.PerformClick()
        Return MyProject.Forms.Formry
    End Function

    ''' <summary>Adds one employee per name with the Add button and types the name in.</summary>
    Private Sub AddEmployees(ByVal f As Formry, ByVal ParamArray names() As String)
        For Each name In names
            f.Button2.PerformClick()
            f.DataGridView1.Rows(f.DataGridView1.Rows.Count - 1).Cells(1).Value = name
        Next
    End Sub

    Private Function Names(ByVal f As Formry) As List(Of String)
        Dim list As New List(Of String)
        For Each row As DataGridViewRow In f.DataGridView1.Rows
            list.Add(row.Cells(1).Value.ToString)
        Next
        Return list
    End Function

    <Fact>
    Public Sub AddedEmployeesAreSavedAndShownAgain()
        Ui.Run(Sub()
                   Dim f = OpenEmployees()
                   AddEmployees(f, "Li", "Wang")
                   f.Button1.PerformClick()
                   f.Close()
                   Assert.Equal({"Li", "Wang"}, Names(OpenEmployees()))
               End Sub)
        Assert.Empty(Ui.Messages)
        Assert.Equal(2, Db.Query("select * from jibenxinxi").Rows.Count)
    End Sub

    <Fact>
    Public Sub AnEmptyNameIsRefused()
        Ui.Run(Sub()
                   Dim f = OpenEmployees()
                   AddEmployees(f, "Li", "")
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Employee name is not complete."}, Ui.Messages)
        Assert.Equal(0, Db.Query("select * from jibenxinxi").Rows.Count)
    End Sub
End Class

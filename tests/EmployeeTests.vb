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

    Private Function Column(ByVal grid As DataGridView, ByVal index As Integer) As List(Of String)
        Dim list As New List(Of String)
        For Each row As DataGridViewRow In grid.Rows
            list.Add(row.Cells(index).Value.ToString)
        Next
        Return list
    End Function

    Private Function Stored(ByVal sql As String) As List(Of String)
        Dim list As New List(Of String)
        For Each row As DataRow In Db.Query(sql).Rows
            list.Add(row(0).ToString)
        Next
        Return list
    End Function

    ''' <summary>Answers the next file dialog of <paramref name="dialog"/> with <paramref name="path"/>, through its own Open/Save button.</summary>
    Private Sub ChooseFile(ByVal dialog As FileDialog, ByVal path As String)
        Ui.WhenShown("DialogForm", Sub(d)
                                       Dim field = Function(name As String) GetType(FileDialog).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)
                                       field("fileNameComboBox").Text = path
                                       field("openSaveButton").PerformClick()
                                   End Sub)
    End Sub

    <Fact>
    Public Sub AddedEmployeesAreSavedAndShownAgain()
        Ui.Run(Sub()
                   Dim f = OpenEmployees()
                   AddEmployees(f, "Li", "Wang")
                   f.Button1.PerformClick()
                   Assert.True(f.Button5.Enabled And f.Button6.Enabled)
                   f.Close()
                   f = OpenEmployees()
                   Assert.Equal({"Li", "Wang"}, Column(f.DataGridView1, 1))
                   Assert.Equal({"1", "2"}, Column(f.DataGridView1, 0))
               End Sub)
        Assert.Empty(Ui.Messages)
        Assert.Equal({"Li", "Wang"}, Stored("select name from jibenxinxi order by idid"))
    End Sub

    <Fact>
    Public Sub BadNamesAreRefusedEachWithItsMessage()
        Ui.Run(Sub()
                   Dim f = OpenEmployees()
                   AddEmployees(f, "Li", "")
                   For Each name In {"", "7Li", "Li/Wang", "Li"}
                       f.DataGridView1.Rows(1).Cells(1).Value = name
                       f.Button1.PerformClick()
                   Next
               End Sub)
        Assert.Equal({"Employee name is not complete.", "Employee name can't start with digital.", "Employee name can't include special character.", "Employee name is repeated."}, Ui.Messages)
        Assert.Equal(0, Db.Query("select * from jibenxinxi").Rows.Count)
    End Sub

    <Fact>
    Public Sub ADeletedEmployeeIsGoneAfterSave()
        Db.Query("insert into jibenxinxi (ID, name) values (0, 'Li'), (0, 'Wang')")
        Ui.Run(Sub()
                   Dim f = OpenEmployees()
                   f.DataGridView1.Rows(0).Selected = True
                   f.Button3.PerformClick()
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Are you sure to delete the employee？"}, Ui.Messages)
        Assert.Equal({"Wang"}, Stored("select name from jibenxinxi"))
    End Sub

    <Fact>
    Public Sub MovedEmployeesKeepTheirGroupsAndRules()
        Db.Query("insert into jibenxinxi (ID, name) values (0, 'Li'), (0, 'Wang'), (0, 'Zhao')")
        Db.Query("insert into renyuanzu (name, baohanrenyuan) values ('Night', '@@1@@3@@')")
        Db.Query("insert into paichutiaojian (renyuan, paizai, renyuanidid, xuandingrenyuanzu) values ('Li', 'not_in', '@1@', 0), ('Night', 'not_in', '@1@', 1)")
        Ui.Run(Sub()
                   Dim f = OpenEmployees()
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
                   f.Button6.PerformClick()
                   f.Button6.PerformClick()
                   f.Button5.PerformClick()
                   f.Button1.PerformClick()
                   f.Close()
                   Assert.Equal({"Wang", "Li", "Zhao"}, Column(OpenEmployees().DataGridView1, 1))
               End Sub)
        Assert.Empty(Ui.Messages)
        Assert.Equal({"Wang", "Li", "Zhao"}, Stored("select name from jibenxinxi order by idid"))
        Assert.Equal({"@@2@@3@@"}, Stored("select baohanrenyuan from renyuanzu"))
        Assert.Equal({"@2@", "@1@"}, Stored("select renyuanidid from paichutiaojian order by idid"))
    End Sub

    <Fact>
    Public Sub NamesAreImportedFromAndExportedToTextFiles()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "employees-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "in.txt"), "Li" & vbCrLf & "Wang" & vbLf & vbLf & "Zhao")
        IO.File.WriteAllText(IO.Path.Combine(folder, "long.txt"), "Li" & vbLf & "An employee name too long")
        Ui.Run(Sub()
                   Dim f = OpenEmployees()
                   ChooseFile(f.op, IO.Path.Combine(folder, "long.txt"))
                   f.Button7.PerformClick()
                   ChooseFile(f.op, IO.Path.Combine(folder, "in.txt"))
                   f.Button7.PerformClick()
                   Assert.Equal({"Li", "Wang", "Zhao"}, Column(f.DataGridView1, 1))
                   ChooseFile(f.sd, IO.Path.Combine(folder, "out.txt"))
                   f.Button8.PerformClick()
               End Sub)
        Assert.Equal({"The name format is invalid."}, Ui.Messages)
        Assert.Equal({"Li", "Wang", "Zhao"}, Stored("select name from jibenxinxi order by idid"))
        Assert.Equal("Li" & vbCrLf & "Wang" & vbCrLf & "Zhao" & vbCrLf, IO.File.ReadAllText(IO.Path.Combine(folder, "out.txt")))
    End Sub

    <Fact>
    Public Sub ReducingTheEmployeesStoresTheNewCount()
        Db.Query("insert into jibenxinxi (ID, name) values (0, 'Li'), (0, 'Wang')")
        Ui.Run(Sub()
                   MyProject.Forms.Form1.Show()
                   MyProject.Forms.Form1.Formry_zhuceToolStripMenuItem.PerformClick()
                   Dim f = MyProject.Forms.Formry_zhuce
                   f.DataGridView1.Rows(1).Selected = True
                   f.Button3.PerformClick()
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Are you sure to delete the employee？", "Reduce employee_number successful,please restart software."}, Ui.Messages)
        Assert.Equal({"Li"}, Stored("select name from jibenxinxi"))
        Assert.Equal(1, MySettings.Default.renshu)
    End Sub
End Class

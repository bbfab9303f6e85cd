Imports auto_shifts_table.My

''' <summary>Employees (Formry, Formry_zhuce), stations (Formtz) and employee groups (Formrenyuanzu).</summary>
Public Class EmployeeTests
    ''' <summary>
    ''' xUnit creates a new instance of the class for each Fact, so this runs before every test.
    ''' Each test then starts from an untouched copy of the shipped database, which overwrites
    ''' whatever the previous test stored.
    ''' </summary>
    Public Sub New()
        Db.Fresh()
    End Sub

    ''' <summary>Opens the windows from the main window's menu, as a user does.</summary>
    Private Function OpenEmployees() As Formry
        ' The main window is shown first so the menu item is clicked on a live window, as when a
        ' user opens it. The tests then drive the default instance from MyProject.Forms.
        MyProject.Forms.Form1.Show()
        MyProject.Forms.Form1.FormryToolStripMenuItem.PerformClick()
        Return MyProject.Forms.Formry
    End Function

    Private Function OpenStations() As Formtz
        ' Same route as OpenEmployees, through the stations menu item.
        MyProject.Forms.Form1.Show()
        MyProject.Forms.Form1.FormtzToolStripMenuItem.PerformClick()
        Return MyProject.Forms.Formtz
    End Function

    Private Function OpenGroups() As Formrenyuanzu
        ' Same route again, through the groups menu item. In the returned grid the group name sits
        ' in column 1, and from column 2 on there is one tick column per employee.
        MyProject.Forms.Form1.Show()
        MyProject.Forms.Form1.FormrenyuanzuToolStripMenuItem.PerformClick()
        Return MyProject.Forms.Formrenyuanzu
    End Function

    ''' <summary>Adds one row per name with the window's add button and types the name in.</summary>
    Private Sub AddRows(ByVal add As Button, ByVal grid As DataGridView, ByVal ParamArray names() As String)
        ' Each click of the add button must append its row at the bottom, since the name goes into
        ' the last row. An empty string leaves a row with a blank name, which the refusal tests
        ' use.
        For Each name In names
            add.PerformClick()
            grid.Rows(grid.Rows.Count - 1).Cells(1).Value = name
        Next
    End Sub

    ''' <summary>The member ticks of each group row, "1" ticked and "0" not, one character per employee.</summary>
    Private Function Ticks(ByVal grid As DataGridView) As List(Of String)
        Dim list As New List(Of String)
        ' A cell whose value is Nothing counts as unticked. With three employees and a group
        ' holding the first and third, the row reads "101".
        For Each row As DataGridViewRow In grid.Rows
            Dim text = ""
            For j = 2 To grid.ColumnCount - 1
                text &= If(CBool(If(row.Cells(j).Value, False)), "1", "0")
            Next
            list.Add(text)
        Next
        Return list
    End Function

    Private Function Stored(ByVal sql As String) As List(Of String)
        ' Takes the first column of each result row in the order the SQL returns them, so callers
        ' fix the order with "order by". A NULL becomes an empty string through DBNull's ToString.
        Dim list As New List(Of String)
        For Each row As DataRow In Db.Query(sql).Rows
            list.Add(row(0).ToString)
        Next
        Return list
    End Function

    ''' <summary>Answers the next file dialog of <paramref name="dialog"/> with <paramref name="path"/>, through its own Open/Save button.</summary>
    Private Sub ChooseFile(ByVal dialog As FileDialog, ByVal path As String)
        ' Callers set this up before the click that opens the dialog, because the dialog is modal
        ' and the click does not return until it closes. The lambda reads the dialog's private
        ' fields by reflection, types the path and presses Open/Save. If a field name is not
        ' found, GetField returns Nothing and GetValue throws.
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
                   AddRows(f.Button2, f.DataGridView1, "Li", "Wang")
                   f.Button1.PerformClick()
                   ' After a save, the two buttons that the move tests use to reorder rows are
                   ' enabled.
                   Assert.True(f.Button5.Enabled And f.Button6.Enabled)
                   f.Close()
                   ' Reopening shows what the window loads back: the saved order, with column 0
                   ' numbered from 1.
                   f = OpenEmployees()
                   Assert.Equal({"Li", "Wang"}, Column(f.DataGridView1, 1))
                   Assert.Equal({"1", "2"}, Column(f.DataGridView1, 0))
               End Sub)
        Assert.Empty(Ui.Messages)
        ' idid order follows the order of the rows in the grid when it was saved.
        Assert.Equal({"Li", "Wang"}, Stored("select name from jibenxinxi order by idid"))
    End Sub

    <Fact>
    Public Sub NamesEndedWithReturnAreAllSavedWhileTheFirstRowIsClicked()
        Ui.Run(Sub()
                   Dim f = OpenEmployees()
                   Dim grid = f.DataGridView1
                   ' ProcessDataGridViewKey is a protected DataGridView method that handles keys
                   ' for the grid. Invoking it by reflection sends Return as a key press would.
                   Dim processKey = GetType(DataGridView).GetMethod("ProcessDataGridViewKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   For Each name In {"Anna", "Bob"}
                       f.Button2.PerformClick()
                       ' Both names are typed into row 0 even though Button2 has just appended a
                       ' row at the bottom. The test still expects every name ended with Return to
                       ' be stored.
                       grid.CurrentCell = grid(1, 0)
                       grid.BeginEdit(True)
                       grid.EditingControl.Text = name
                       processKey.Invoke(grid, {New KeyEventArgs(Keys.Return)})
                   Next
                   f.Button1.PerformClick()
               End Sub)
        Assert.Empty(Ui.Messages)
        ' Ordered by name, because the test checks only that both names are stored, not which rows
        ' they ended up in.
        Assert.Equal({"Anna", "Bob"}, Stored("select name from jibenxinxi order by name"))
    End Sub

    <Fact>
    Public Sub BadNamesAreRefusedEachWithItsMessage()
        Ui.Run(Sub()
                   Dim f = OpenEmployees()
                   ' Row 0 keeps the valid "Li". Row 1 gets, in turn, an empty name, one starting
                   ' with a digit, one with "/" and a repeat of row 0, with a save after each.
                   AddRows(f.Button2, f.DataGridView1, "Li", "")
                   For Each name In {"", "7Li", "Li/Wang", "Li"}
                       f.DataGridView1.Rows(1).Cells(1).Value = name
                       f.Button1.PerformClick()
                   Next
               End Sub)
        ' One message per refused save, in the same order as the names tried.
        Assert.Equal({"Employee name is not complete.", "Employee name can't start with digital.", "Employee name can't include special character.", "Employee name is repeated."}, Ui.Messages)
        ' Every save was refused, so not even the valid row 0 was written: a refused save stores
        ' nothing.
        Assert.Equal(0, Db.Query("select * from jibenxinxi").Rows.Count)
    End Sub

    <Fact>
    Public Sub ADeletedEmployeeIsGoneAfterSave()
        ' idid is left to the database, so on the fresh file Li gets 1 and Wang 2.
        Db.Query("insert into jibenxinxi (ID, name) values (0, 'Li'), (0, 'Wang')")
        Ui.Run(Sub()
                   Dim f = OpenEmployees()
                   ' Button3 asks for the confirmation checked below. The deletion reaches the
                   ' database only through the Button1 save.
                   f.DataGridView1.Rows(0).Selected = True
                   f.Button3.PerformClick()
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Are you sure to delete the employee？"}, Ui.Messages)
        Assert.Equal({"Wang"}, Stored("select name from jibenxinxi"))
    End Sub

    <Fact>
    Public Sub MovedEmployeesKeepTheirGroupsAndRules()
        ' Li, Wang and Zhao get idid 1, 2 and 3, and group Night holds Li and Zhao. The first rule
        ' names employee Li as "@1@"; the second, with xuandingrenyuanzu 1, names group Night by
        ' its own id "@1@".
        Db.Query("insert into jibenxinxi (ID, name) values (0, 'Li'), (0, 'Wang'), (0, 'Zhao')")
        Db.Query("insert into renyuanzu (name, baohanrenyuan) values ('Night', '@@1@@3@@')")
        Db.Query("insert into paichutiaojian (renyuan, paizai, renyuanidid, xuandingrenyuanzu) values ('Li', 'not_in', '@1@', 0), ('Night', 'not_in', '@1@', 1)")
        Ui.Run(Sub()
                   Dim f = OpenEmployees()
                   ' Li's row is made current. Button6 twice moves it down to Wang, Zhao, Li, then
                   ' Button5 moves it up to Wang, Li, Zhao.
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
                   f.Button6.PerformClick()
                   f.Button6.PerformClick()
                   f.Button5.PerformClick()
                   f.Button1.PerformClick()
                   f.Close()
                   Assert.Equal({"Wang", "Li", "Zhao"}, Column(OpenEmployees().DataGridView1, 1))
               End Sub)
        Assert.Empty(Ui.Messages)
        ' The save numbers idid in grid order, so Wang becomes 1 and Li 2.
        Assert.Equal({"Wang", "Li", "Zhao"}, Stored("select name from jibenxinxi order by idid"))
        ' Group members follow the renumbering: Li goes from 1 to 2, and Zhao stays 3.
        Assert.Equal({"@@2@@3@@"}, Stored("select baohanrenyuan from renyuanzu"))
        ' Li's rule follows Li to "@2@". The group rule stays "@1@" because it points at a group,
        ' whose id did not change.
        Assert.Equal({"@2@", "@1@"}, Stored("select renyuanidid from paichutiaojian order by idid"))
    End Sub

    <Fact>
    Public Sub NamesAreImportedFromAndExportedToTextFiles()
        ' A GUID in the folder name keeps runs from sharing files.
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "employees-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        ' The lines end in CRLF, LF and an empty line, yet three names are expected. So both line
        ' ends split names, and blank lines are skipped.
        IO.File.WriteAllText(IO.Path.Combine(folder, "in.txt"), "Li" & vbCrLf & "Wang" & vbLf & vbLf & "Zhao")
        IO.File.WriteAllText(IO.Path.Combine(folder, "long.txt"), "Li" & vbLf & "An employee name too long")
        Ui.Run(Sub()
                   Dim f = OpenEmployees()
                   ' The second name in this file is too long. The file is refused, and its "Li"
                   ' is not kept either, since after the next import the grid holds Li only once.
                   ChooseFile(f.op, IO.Path.Combine(folder, "long.txt"))
                   f.Button7.PerformClick()
                   ChooseFile(f.op, IO.Path.Combine(folder, "in.txt"))
                   ' The import stores the names without Button1 being pressed, as the stored rows
                   ' checked after the run show.
                   f.Button7.PerformClick()
                   Assert.Equal({"Li", "Wang", "Zhao"}, Column(f.DataGridView1, 1))
                   ChooseFile(f.sd, IO.Path.Combine(folder, "out.txt"))
                   f.Button8.PerformClick()
               End Sub)
        Dim written = IO.File.ReadAllText(IO.Path.Combine(folder, "out.txt"))
        ' The file is read and the folder removed before the asserts, so a failing assert leaves
        ' no files behind.
        IO.Directory.Delete(folder, True)
        Assert.Equal({"The name format is invalid."}, Ui.Messages)
        Assert.Equal({"Li", "Wang", "Zhao"}, Stored("select name from jibenxinxi order by idid"))
        ' Every name, the last one included, ends with CRLF.
        Assert.Equal("Li" & vbCrLf & "Wang" & vbCrLf & "Zhao" & vbCrLf, written)
    End Sub

    <Fact>
    Public Sub AnImportAfterMovesKeepsTheRulesOnTheirEmployees()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "employees-" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllText(file, "Li")
        Db.Query("insert into jibenxinxi (ID, name) values (0, 'Li'), (0, 'Wang')")
        Db.Query("insert into paichutiaojian (renyuan, paizai, renyuanidid, xuandingrenyuanzu) values ('Li', 'not_in', '@1@', 0)")
        Ui.Run(Sub()
                   Dim f = OpenEmployees()
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
                   ' Button6 moves Li below Wang, and then Button7 imports a second "Li".
                   f.Button6.PerformClick()
                   ChooseFile(f.op, file)
                   f.Button7.PerformClick()
                   f.Close()
               End Sub)
        IO.File.Delete(file)
        ' The imported Li is stored although the name repeats, which a Button1 save refuses. The
        ' rows are numbered in grid order: Wang 1, the moved Li 2, the imported Li 3.
        Assert.Equal({"Wang", "Li", "Li"}, Stored("select name from jibenxinxi order by idid"))
        ' The rule points at the moved Li, 2, not at the imported one.
        Assert.Equal({"@2@"}, Stored("select renyuanidid from paichutiaojian"))
    End Sub

    <Fact>
    Public Sub ReducingTheEmployeesStoresTheNewCount()
        Db.Query("insert into jibenxinxi (ID, name) values (0, 'Li'), (0, 'Wang')")
        Ui.Run(Sub()
                   MyProject.Forms.Form1.Show()
                   MyProject.Forms.Form1.Formry_zhuceToolStripMenuItem.PerformClick()
                   Dim f = MyProject.Forms.Formry_zhuce
                   ' Row 1, Wang, is deleted and the change saved.
                   f.DataGridView1.Rows(1).Selected = True
                   f.Button3.PerformClick()
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Are you sure to delete the employee？", "Reduce employee_number successful,please restart software."}, Ui.Messages)
        Assert.Equal({"Li"}, Stored("select name from jibenxinxi"))
        ' renshu becomes the number of employees left, here 1.
        Assert.Equal(1, MySettings.Default.renshu)
    End Sub

    <Fact>
    Public Sub StationsAreSavedAndShownAgain()
        Ui.Run(Sub()
                   Dim f = OpenStations()
                   ' In this window Button1 adds a row and Button3 saves.
                   AddRows(f.Button1, f.DataGridView1, "North", "South")
                   f.Button3.PerformClick()
                   f.Close()
                   f = OpenStations()
                   Assert.Equal({"North", "South"}, Column(f.DataGridView1, 1))
                   Assert.Equal({"1", "2"}, Column(f.DataGridView1, 0))
               End Sub)
        Assert.Empty(Ui.Messages)
        Assert.Equal({"North", "South"}, Stored("select taizhanmingcheng from taizhan order by ID"))
    End Sub

    <Fact>
    Public Sub EmptyOrRepeatedStationNamesAreRefused()
        Ui.Run(Sub()
                   Dim f = OpenStations()
                   AddRows(f.Button1, f.DataGridView1, "North", "")
                   f.Button3.PerformClick()
                   ' The empty name was refused. Now row 1 repeats "North", so the second save is
                   ' refused as a repeat, and neither save writes a station.
                   f.DataGridView1.Rows(1).Cells(1).Value = "North"
                   f.Button3.PerformClick()
               End Sub)
        Assert.Equal({"台站name没有填全，请检查！", "台站名有重复项，请检查！"}, Ui.Messages)
        Assert.Equal(0, Db.Query("select * from taizhan").Rows.Count)
    End Sub

    <Fact>
    Public Sub GroupsAreSavedWithTheirMembersAndShownAgain()
        ' Three employees give three tick columns, 2 to 4, in idid order.
        Db.Query("insert into jibenxinxi (ID, name) values (0, 'Li'), (0, 'Wang'), (0, 'Zhao')")
        Ui.Run(Sub()
                   Dim f = OpenGroups()
                   AddRows(f.Button2, f.DataGridView1, "Night")
                   ' Focus moves to the grid before the ticks are set, and to Button1 before its
                   ' click, as a user's clicks would move it.
                   f.DataGridView1.Focus()
                   ' Cells 2 and 4 tick Li and Zhao.
                   f.DataGridView1.Rows(0).Cells(2).Value = True
                   f.DataGridView1.Rows(0).Cells(4).Value = True
                   f.Button1.Focus()
                   f.Button1.PerformClick()
                   f.Close()
                   f = OpenGroups()
                   Assert.Equal({"Night"}, Column(f.DataGridView1, 1))
                   Assert.Equal({"101"}, Ticks(f.DataGridView1))
               End Sub)
        Assert.Empty(Ui.Messages)
        ' Members are stored by idid: each id is followed by "@@" and the list opens with "@@", so
        ' Li 1 and Zhao 3 give "@@1@@3@@".
        Assert.Equal({"@@1@@3@@"}, Stored("select baohanrenyuan from renyuanzu"))
    End Sub

    <Fact>
    Public Sub EmptyOrRepeatedGroupNamesAreRefusedAndTheirMovesKeepTheRules()
        Db.Query("insert into renyuanzu (name, baohanrenyuan) values ('Day', '@@'), ('Late', '@@')")
        ' The rule names group Day by its idid, 1.
        Db.Query("insert into paichutiaojian (renyuan, paizai, renyuanidid, xuandingrenyuanzu) values ('Day', 'not_in', '@1@', 1)")
        Ui.Run(Sub()
                   Dim f = OpenGroups()
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
                   ' Day is moved below Late before Night and an empty name are added as rows 2
                   ' and 3.
                   f.Button6.PerformClick()
                   AddRows(f.Button2, f.DataGridView1, "Night", "")
                   f.Button1.PerformClick()
                   ' The second save fails because row 3 now repeats row 2.
                   f.DataGridView1.Rows(3).Cells(1).Value = "Night"
                   f.Button1.PerformClick()
                   f.Close()
               End Sub)
        Assert.Equal({"Employee_collectionname is not finished,please check.", "The name is repeated,please check."}, Ui.Messages)
        ' Both saves were refused and the window closed without saving. So neither the rows nor
        ' the move were stored, and the rule still points at Day as 1.
        Assert.Equal({"Day", "Late"}, Stored("select name from renyuanzu order by idid"))
        Assert.Equal({"@1@"}, Stored("select renyuanidid from paichutiaojian"))
    End Sub

    <Fact>
    Public Sub ADeletedGroupIsGoneAfterSave()
        Db.Query("insert into renyuanzu (name, baohanrenyuan) values ('Night', '@@'), ('Day', '@@')")
        Ui.Run(Sub()
                   Dim f = OpenGroups()
                   f.DataGridView1.Rows(0).Selected = True
                   ' Deleting the group asks for confirmation, and then Button1 stores the list
                   ' without row 0.
                   f.Button3.PerformClick()
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Are you sure to delete employee_collection?"}, Ui.Messages)
        Assert.Equal({"Day"}, Stored("select name from renyuanzu"))
    End Sub

    <Fact>
    Public Sub MovedGroupsKeepTheirMembersAndRules()
        Db.Query("insert into jibenxinxi (ID, name) values (0, 'Li'), (0, 'Wang')")
        ' Night holds Li, Day holds Wang, and Late holds nobody. The first rule names group Night
        ' as 1; the second names employee Wang as 2.
        Db.Query("insert into renyuanzu (name, baohanrenyuan) values ('Night', '@@1@@'), ('Day', '@@2@@'), ('Late', '@@')")
        Db.Query("insert into paichutiaojian (renyuan, paizai, renyuanidid, xuandingrenyuanzu) values ('Night', 'not_in', '@1@', 1), ('Wang', 'not_in', '@2@', 0)")
        Ui.Run(Sub()
                   Dim f = OpenGroups()
                   ' Night is moved down twice (Day, Late, Night) and up once, ending between Day
                   ' and Late.
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
                   f.Button6.PerformClick()
                   f.Button6.PerformClick()
                   f.Button5.PerformClick()
                   Assert.Equal({"Day", "Night", "Late"}, Column(f.DataGridView1, 1))
                   ' Ticks travel with their rows: Day has Wang, Night has Li, and Late has
                   ' nobody.
                   Assert.Equal({"01", "10", "00"}, Ticks(f.DataGridView1))
                   f.Button1.PerformClick()
                   f.Close()
                   Assert.Equal({"01", "10", "00"}, Ticks(OpenGroups().DataGridView1))
               End Sub)
        Assert.Empty(Ui.Messages)
        Assert.Equal({"Day", "Night", "Late"}, Stored("select name from renyuanzu order by idid"))
        ' The save renumbers the groups in grid order, so Night's rule follows it to 2. Wang's
        ' rule keeps 2 because employees were not moved.
        Assert.Equal({"@2@", "@2@"}, Stored("select renyuanidid from paichutiaojian order by idid"))
    End Sub

    <Fact>
    Public Sub TheContextMenuChangesTheTicksOfTheCurrentRow()
        Db.Query("insert into jibenxinxi (ID, name) values (0, 'Li'), (0, 'Wang'), (0, 'Zhao')")
        ' Night starts with Li ticked, "100", and Day with nobody.
        Db.Query("insert into renyuanzu (name, baohanrenyuan) values ('Night', '@@1@@'), ('Day', '@@')")
        Ui.Run(Sub()
                   Dim f = OpenGroups()
                   Dim grid = f.DataGridView1
                   Dim seen As New List(Of String)
                   grid.CurrentCell = grid.Rows(0).Cells(1)
                   ' Invert on row 0 turns "100" into "011".
                   f.InvertSelectionToolStripMenuItem.PerformClick()
                   seen.Add(Ticks(grid)(0))
                   ' Row 0 is copied before Select all makes it "111", so the copy holds "011".
                   f.CopyRowToolStripMenuItem.PerformClick()
                   f.SecectToolStripMenuItem.PerformClick()
                   seen.Add(Ticks(grid)(0))
                   grid.CurrentCell = grid.Rows(1).Cells(1)
                   ' Pasting into row 1 gives the copied "011", not row 0's current "111".
                   f.PasteRowToolStripMenuItem.PerformClick()
                   seen.Add(Ticks(grid)(1))
                   ' Select none clears row 1 to "000".
                   f.SelectNoneToolStripMenuItem.PerformClick()
                   seen.Add(Ticks(grid)(1))
                   Assert.Equal({"011", "111", "011", "000"}, seen)
               End Sub)
    End Sub
End Class

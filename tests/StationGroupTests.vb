Imports auto_shifts_table.My

Public Class StationGroupTests
    Public Sub New()
        Db.Fresh()
    End Sub

    Private Function OpenStations() As Formtz
        MyProject.Forms.Form1.Show()
        MyProject.Forms.Form1.FormtzToolStripMenuItem.PerformClick()
        Return MyProject.Forms.Formtz
    End Function

    Private Function OpenGroups() As Formrenyuanzu
        MyProject.Forms.Form1.Show()
        MyProject.Forms.Form1.FormrenyuanzuToolStripMenuItem.PerformClick()
        Return MyProject.Forms.Formrenyuanzu
    End Function

    ''' <summary>Adds one row per name with the window's add button and types the name in.</summary>
    Private Sub AddRows(ByVal add As Button, ByVal grid As DataGridView, ByVal ParamArray names() As String)
        For Each name In names
            add.PerformClick()
            grid.Rows(grid.Rows.Count - 1).Cells(1).Value = name
        Next
    End Sub

    Private Function Column(ByVal grid As DataGridView, ByVal index As Integer) As List(Of String)
        Dim list As New List(Of String)
        For Each row As DataGridViewRow In grid.Rows
            list.Add(row.Cells(index).Value.ToString)
        Next
        Return list
    End Function

    ''' <summary>The member ticks of each group row, "1" ticked and "0" not, one character per employee.</summary>
    Private Function Ticks(ByVal grid As DataGridView) As List(Of String)
        Dim list As New List(Of String)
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
        Dim list As New List(Of String)
        For Each row As DataRow In Db.Query(sql).Rows
            list.Add(row(0).ToString)
        Next
        Return list
    End Function

    <Fact>
    Public Sub StationsAreSavedAndShownAgain()
        Ui.Run(Sub()
                   Dim f = OpenStations()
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
                   f.DataGridView1.Rows(1).Cells(1).Value = "North"
                   f.Button3.PerformClick()
               End Sub)
        Assert.Equal({"台站name没有填全，请检查！", "台站名有重复项，请检查！"}, Ui.Messages)
        Assert.Equal(0, Db.Query("select * from taizhan").Rows.Count)
    End Sub

    <Fact>
    Public Sub GroupsAreSavedWithTheirMembersAndShownAgain()
        Db.Query("insert into jibenxinxi (ID, name) values (0, 'Li'), (0, 'Wang'), (0, 'Zhao')")
        Ui.Run(Sub()
                   Dim f = OpenGroups()
                   AddRows(f.Button2, f.DataGridView1, "Night")
                   f.DataGridView1.Focus()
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
        Assert.Equal({"@@1@@3@@"}, Stored("select baohanrenyuan from renyuanzu"))
    End Sub

    <Fact>
    Public Sub EmptyOrRepeatedGroupNamesAreRefused()
        Ui.Run(Sub()
                   Dim f = OpenGroups()
                   AddRows(f.Button2, f.DataGridView1, "Night", "")
                   f.Button1.PerformClick()
                   f.DataGridView1.Rows(1).Cells(1).Value = "Night"
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Employee_collectionname is not finished,please check.", "The name is repeated,please check."}, Ui.Messages)
        Assert.Equal(0, Db.Query("select * from renyuanzu").Rows.Count)
    End Sub

    <Fact>
    Public Sub ADeletedGroupIsGoneAfterSave()
        Db.Query("insert into renyuanzu (name, baohanrenyuan) values ('Night', '@@'), ('Day', '@@')")
        Ui.Run(Sub()
                   Dim f = OpenGroups()
                   f.DataGridView1.Rows(0).Selected = True
                   f.Button3.PerformClick()
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Are you sure to delete employee_collection?"}, Ui.Messages)
        Assert.Equal({"Day"}, Stored("select name from renyuanzu"))
    End Sub

    <Fact>
    Public Sub MovedGroupsKeepTheirMembersAndRules()
        Db.Query("insert into jibenxinxi (ID, name) values (0, 'Li'), (0, 'Wang')")
        Db.Query("insert into renyuanzu (name, baohanrenyuan) values ('Night', '@@1@@'), ('Day', '@@2@@'), ('Late', '@@')")
        Db.Query("insert into paichutiaojian (renyuan, paizai, renyuanidid, xuandingrenyuanzu) values ('Night', 'not_in', '@1@', 1), ('Wang', 'not_in', '@2@', 0)")
        Ui.Run(Sub()
                   Dim f = OpenGroups()
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
                   f.Button6.PerformClick()
                   f.Button6.PerformClick()
                   f.Button5.PerformClick()
                   Assert.Equal({"Day", "Night", "Late"}, Column(f.DataGridView1, 1))
                   Assert.Equal({"01", "10", "00"}, Ticks(f.DataGridView1))
                   f.Button1.PerformClick()
                   f.Close()
                   Assert.Equal({"01", "10", "00"}, Ticks(OpenGroups().DataGridView1))
               End Sub)
        Assert.Empty(Ui.Messages)
        Assert.Equal({"Day", "Night", "Late"}, Stored("select name from renyuanzu order by idid"))
        Assert.Equal({"@2@", "@2@"}, Stored("select renyuanidid from paichutiaojian order by idid"))
    End Sub

    <Fact>
    Public Sub TheContextMenuChangesTheTicksOfTheCurrentRow()
        Db.Query("insert into jibenxinxi (ID, name) values (0, 'Li'), (0, 'Wang'), (0, 'Zhao')")
        Db.Query("insert into renyuanzu (name, baohanrenyuan) values ('Night', '@@1@@'), ('Day', '@@')")
        Ui.Run(Sub()
                   Dim f = OpenGroups()
                   Dim grid = f.DataGridView1
                   Dim seen As New List(Of String)
                   grid.CurrentCell = grid.Rows(0).Cells(1)
                   f.InvertSelectionToolStripMenuItem.PerformClick()
                   seen.Add(Ticks(grid)(0))
                   f.CopyRowToolStripMenuItem.PerformClick()
                   f.SecectToolStripMenuItem.PerformClick()
                   seen.Add(Ticks(grid)(0))
                   grid.CurrentCell = grid.Rows(1).Cells(1)
                   f.PasteRowToolStripMenuItem.PerformClick()
                   seen.Add(Ticks(grid)(1))
                   f.SelectNoneToolStripMenuItem.PerformClick()
                   seen.Add(Ticks(grid)(1))
                   Assert.Equal({"011", "111", "011", "000"}, seen)
               End Sub)
    End Sub
End Class

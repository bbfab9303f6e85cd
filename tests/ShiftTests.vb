Imports auto_shifts_table.My

Public Class ShiftTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so Db.Fresh runs before each one
    ''' and each test starts from the state it sets up.
    ''' </summary>
    Public Sub New()
        Db.Fresh()
    End Sub

    ''' <summary>
    ''' Opens the shift window through the main window's menu item and returns the default Formbanci
    ''' instance. Later code that reaches MyProject.Forms.Formbanci directly, such as closing it
    ''' after a reopen, works on this same instance.
    ''' </summary>
    Private Function OpenShifts() As Formbanci
        MyProject.Forms.Form1.Show()
        MyProject.Forms.Form1.FormbanciToolStripMenuItem.PerformClick()
        Return MyProject.Forms.Formbanci
    End Function

    ''' <summary>Sets a time cell through the in-cell picker: enter the cell, pick, leave.</summary>
    Private Sub PickTime(ByVal f As Formbanci, ByVal row As Integer, ByVal column As Integer, ByVal time As String)
        Dim grid = f.DataGridView1
        ' Entering the time column is what puts the shared DateTimePicker on that cell. The date
        ' part is fixed, so only the time of day changes between calls: "16:00" gives 2009-01-01
        ' 16:00.
        grid.CurrentCell = grid.Rows(row).Cells(column)
        f.DateTimePicker1.Value = CDate("2009-1-1 " & time)
        ' Moving back to column 0 is the leave step that ends the edit of the time cell.
        grid.CurrentCell = grid.Rows(row).Cells(0)
    End Sub

    ''' <summary>Picks a shift day in the in-cell list: enter the cell, pick, leave.</summary>
    Private Sub PickDay(ByVal f As Formbanci, ByVal row As Integer, ByVal day As String)
        Dim grid = f.DataGridView1
        ' Column 4 is the shift day, stored in banci as fenbu. ComboBox1 holds the list the form
        ' offers for that cell.
        grid.CurrentCell = grid.Rows(row).Cells(4)
        f.ComboBox1.SelectedItem = day
        grid.CurrentCell = grid.Rows(row).Cells(0)
    End Sub

    ''' <summary>Adds a shift with Add shift, types its name and numbers, and picks its times.</summary>
    Private Sub AddShift(ByVal f As Formbanci, ByVal name As String, ByVal start As String, ByVal [end] As String, Optional ByVal nextDay As Boolean = False)
        ' Button2 appends a row, so the new shift is always the last row, at Rows.Count - 1.
        f.Button2.PerformClick()
        FillShift(f, f.DataGridView1.Rows.Count - 1, name, start, [end], nextDay)
    End Sub

    Private Sub FillShift(ByVal f As Formbanci, ByVal row As Integer, ByVal name As String, ByVal start As String, ByVal [end] As String, ByVal nextDay As Boolean)
        ' The columns run 0 name, 1 start, 2 next-day flag, 3 end and 4 shift day. Columns 5 to 8
        ' are read back by the first test as renshu 2, houju 12, qianju 8 and xinshui 100.
        Dim cells = f.DataGridView1.Rows(row).Cells
        cells(0).Value = name
        PickTime(f, row, 1, start)
        cells(2).Value = nextDay
        PickTime(f, row, 3, [end])
        ' Every added shift gets @alldate@, the same day value SeedShifts stores.
        PickDay(f, row, "@alldate@")
        cells(5).Value = 2
        cells(6).Value = 12
        cells(7).Value = 8
        cells(8).Value = 100
    End Sub

    ''' <summary>Stores Day 08:00-16:00 (interval flag on) and Night 16:00-00:00 to next day, ids 1 and 2.</summary>
    Private Sub SeedShifts()
        ' Group strings later in the file, such as @@1@@ and @@2@@, point at these two ids.
        ' Night's ciri of 1 is its next-day flag and reads back as True.
        Db.Query("insert into banci (name, qishishijian, zhongzhishijian, ciri, fenbu, biaoti, renshu, houju, qianju, xinshui, jiange) values ('Day', '08:00', '16:00', 0, '@alldate@', '@alldate@', 2, 12, 8, 100, 1)")
        Db.Query("insert into banci (name, qishishijian, zhongzhishijian, ciri, fenbu, biaoti, renshu, houju, qianju, xinshui, jiange) values ('Night', '16:00', '00:00', 1, '@alldate@', '@alldate@', 1, 10, 8, 150, 0)")
    End Sub

    ''' <summary>
    ''' Flattens each result row into one string with its fields joined by |, so an assertion
    ''' compares whole rows at once. The args fill the ? placeholders in order, and flags come back
    ''' through ToString as True or False. For example, the seeded Night row reads
    ''' Night|16:00|00:00|True.
    ''' </summary>
    Private Function Values(ByVal sql As String, ByVal ParamArray args() As Object) As List(Of String)
        Dim list As New List(Of String)
        For Each row As DataRow In Db.Query(sql, args).Rows
            list.Add(String.Join("|", Array.ConvertAll(row.ItemArray, Function(v) v.ToString)))
        Next
        Return list
    End Function

    <Fact>
    Public Sub ShiftsAreSavedWithTheirTimesAndShownAgain()
        ' setting1 is emptied first, and the whole round trip below must still finish without any
        ' message.
        Db.Query("delete from setting1")
        Ui.Run(Sub()
                   Dim f = OpenShifts()
                   AddShift(f, "Day", "08:00", "16:00")
                   ' Button1 saves. Day is saved here, while Night is only added before the window
                   ' closes, yet both rows come back after reopening.
                   f.Button1.PerformClick()
                   AddShift(f, "Night", "16:00", "00:00", True)
                   f.Close()
                   f = OpenShifts()
                   Assert.Equal({"Day", "Night"}, Column(f.DataGridView1, 0))
                   Assert.Equal({"08:00", "16:00"}, Column(f.DataGridView1, 1))
                   Assert.Equal({"16:00", "00:00"}, Column(f.DataGridView1, 3))
               End Sub)
        Assert.Empty(Ui.Messages)
        Dim night = Db.Query("select * from banci where name = ?", "Night").Rows(0)
        ' ciri is read through ToString, so the next-day flag set in FillShift is compared as
        ' True.
        Assert.Equal({"16:00", "00:00", "True", "2", "12", "8", "100"}, {night("qishishijian"), night("zhongzhishijian"), night("ciri").ToString, night("renshu").ToString, night("houju").ToString, night("qianju").ToString, night("xinshui").ToString})
    End Sub

    <Fact>
    Public Sub ATimeStillInItsPickerIsStoredWhenSaveTakesTheFocus()
        SeedShifts()
        Ui.Run(Sub()
                   Dim f = OpenShifts()
                   ' Unlike PickTime, this test never moves the current cell off the start column.
                   ' The 11:00 is only in the picker when focus jumps to Button1, so a stored
                   ' 11:00 shows that save takes a pending picker time.
                   f.DataGridView1.Focus()
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
                   f.DateTimePicker1.Value = CDate("2009-1-1 11:00")
                   f.Button1.Focus()
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Day|11:00", "Night|16:00"}, Values("select name, qishishijian from banci order by idid"))
    End Sub

    <Fact>
    Public Sub ShiftSaveRefusesAnEmptyCellAndARepeatedName()
        Ui.Run(Sub()
                   Dim f = OpenShifts()
                   AddShift(f, "Day", "08:00", "16:00")
                   ' Button2 adds a second, blank row, so this first save meets empty cells and is
                   ' refused.
                   f.Button2.PerformClick()
                   f.Button1.PerformClick()
                   ' The blank row is filled with the name Day again, so the next save is refused
                   ' for the repeated name. Because both saves are refused, banci stays empty,
                   ' including the first Day row.
                   FillShift(f, 1, "Day", "16:00", "00:00", True)
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Some content is empty ,please cheak .", "The shift_name is repeated."}, Ui.Messages)
        Assert.Empty(Db.Query("select * from banci").Rows)
    End Sub

    <Fact>
    Public Sub TheShiftDayOffersTheDateGroupsAndStoresThePickedOne()
        Dim items As New List(Of String)
        SeedShifts()
        ' Day's biaoti is set to 9 so the end can show that a shift whose day is never edited
        ' keeps its stored biaoti.
        Db.Query("update banci set biaoti = '9' where name = 'Day'")
        Db.Query("insert into riqizu (riqizumingcheng, baohanriqi) values ('Weekend', '@@')")
        ' Acts as the user creating a date group: while Formriqizu is open it adds Holidays and
        ' closes. The list read afterwards then shows whether the form reloads the groups.
        Ui.WhenShown(Of Formriqizu)(Sub(w)
                                        Db.Query("insert into riqizu (riqizumingcheng, baohanriqi) values ('Holidays', '@@')")
                                        w.Close()
                                    End Sub)
        Ui.Run(Sub()
                   Dim f = OpenShifts()
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(4)
                   For Each item In f.ComboBox1.Items
                       items.Add(item)
                   Next
                   ' Choosing the create entry opens Formriqizu. The list read right after already
                   ' includes Holidays, placed before the create entry.
                   f.ComboBox1.SelectedItem = "...Creat date_collection"
                   items.Add(String.Join(",", f.ComboBox1.Items.Cast(Of Object)))
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(0)
                   ' The row's biaoti is still @alldate@ after the create entry was picked and the
                   ' cell left, so that entry is never stored as the shift's day.
                   items.Add(CType(f.DataGridView1.Rows(1).DataBoundItem, DataRowView)("biaoti"))
                   PickDay(f, 1, "Weekend")
                   f.Button1.PerformClick()
                   f.Close()
                   ' Reopening shows the saved days, @alldate@ for Day and Weekend for Night. The
                   ' reopened window is then closed through the same default instance.
                   items.Add(String.Join(",", Column(OpenShifts().DataGridView1, 4)))
                   MyProject.Forms.Formbanci.Close()
               End Sub)
        Assert.Equal({"@alldate@", "Weekend", "...Creat date_collection", "@alldate@,Weekend,Holidays,...Creat date_collection", "@alldate@", "@alldate@,Weekend"}, items)
        ' Night now stores Weekend with biaoti 1, while Day, never edited, keeps @alldate@ and its
        ' 9.
        Assert.Equal({"Day|@alldate@|9", "Night|Weekend|1"}, Values("select name, fenbu, biaoti from banci order by idid"))
    End Sub

    <Fact>
    Public Sub MovesTakeEveryValueOfAShiftAndDeleteRemovesIt()
        SeedShifts()
        ' Late takes id 3, and the group Days holds only Day, id 1, so the test can follow that
        ' reference through the moves.
        Db.Query("insert into banci (name, qishishijian, zhongzhishijian, ciri, fenbu, biaoti, renshu, houju, qianju, xinshui, jiange) values ('Late', '12:00', '20:00', 0, '@alldate@', '@alldate@', 3, 10, 8, 120, 0)")
        Db.Query("insert into bancizu (bancizumingcheng, baohanbanci) values ('Days', '@@1@@')")
        Ui.Run(Sub()
                   Dim f = OpenShifts()
                   Dim grid = f.DataGridView1
                   grid.CurrentCell = grid.Rows(0).Cells(0)
                   ' Button6 moves the current shift down and Button7 moves it up. Day, Night,
                   ' Late becomes Night, Day, Late and then Night, Late, Day.
                   f.Button6.PerformClick()
                   grid.CurrentCell = grid.Rows(2).Cells(0)
                   f.Button7.PerformClick()
                   Assert.Equal({"Night", "Late", "Day"}, Column(grid, 0))
                   ' Saving the reordered grid puts Day third. The group string @@1@@ is rewritten
                   ' to @@3@@ so it keeps pointing at Day.
                   f.Button1.PerformClick()
                   grid.ClearSelection()
                   grid.Rows(1).Selected = True
                   ' Button3 deletes the selected row, Late, after a confirmation. That
                   ' confirmation is the only message, and the delete goes ahead.
                   f.Button3.PerformClick()
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Are you sure to delete the selete shift？"}, Ui.Messages)
        ' Every column, jiange included, travels with its shift. Day keeps 2, 12, 8, 100 and True
        ' after being moved twice.
        Assert.Equal({"Night|16:00|00:00|True|1|10|8|150|False", "Day|08:00|16:00|False|2|12|8|100|True"},
                     Values("select name, qishishijian, zhongzhishijian, ciri, renshu, houju, qianju, xinshui, jiange from banci order by idid"))
        ' Removing Late leaves the group's reference at @@3@@, still on Day.
        Assert.Equal({"@@3@@"}, Values("select baohanbanci from bancizu"))
    End Sub

    <Fact>
    Public Sub MoveUpWithAStartTimeCellCurrentMovesTheWholeShift()
        SeedShifts()
        Ui.Run(Sub()
                   Dim f = OpenShifts()
                   f.DataGridView1.Focus()
                   ' The current cell is the start-time cell that carries the picker, and focus
                   ' moves to the button before the click. The whole row must move, not only its
                   ' time, giving Night 16:00 first and Day 08:00 second.
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(1)
                   f.Button7.Focus()
                   f.Button7.PerformClick()
                   f.Button1.Focus()
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Night|16:00", "Day|08:00"}, Values("select name, qishishijian from banci order by idid"))
    End Sub

    <Fact>
    Public Sub BackWithTheLastShiftDayCellCurrentKeepsEachShiftsDateGroup()
        SeedShifts()
        Db.Query("insert into riqizu (riqizumingcheng, baohanriqi) values ('Weekend', '@@')")
        Db.Query("insert into riqizu (riqizumingcheng, baohanriqi) values ('Workdays', '@@')")
        Db.Query("update banci set fenbu = 'Weekend', biaoti = '1' where name = 'Day'")
        Db.Query("update banci set fenbu = 'Workdays', biaoti = '2' where name = 'Night'")
        Ui.Run(Sub()
                   Dim f = OpenShifts()
                   f.DataGridView1.Focus()
                   ' With Night's shift-day cell current and focus on Button5, the click must
                   ' leave both shifts' fenbu and biaoti as seeded. Day stays Weekend with 1, and
                   ' Night stays Workdays with 2.
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(4)
                   f.Button5.Focus()
                   f.Button5.PerformClick()
               End Sub)
        Assert.Equal({"Day|Weekend|1", "Night|Workdays|2"}, Values("select name, fenbu, biaoti from banci order by idid"))
    End Sub

    <Fact>
    Public Sub MappingOffMakesOneReportShiftPerShiftAndFormmapSetsItWhenOn()
        ' Runs when Formmap opens. The first two clicks leave a third report-shift row, which is
        ' named Duty; both shifts are then pointed at Duty through ComboBox1, and Button3
        ' confirms.
        Ui.WhenShown(Of Formmap)(Sub(m)
                                     m.Button5.PerformClick()
                                     m.Button1.PerformClick()
                                     m.DataGridView2.Rows(2).Cells(1).Value = "Duty"
                                     m.DataGridView1.Focus()
                                     For row = 0 To 1
                                         m.DataGridView1.CurrentCell = m.DataGridView1.Rows(row).Cells(1)
                                         m.ComboBox1.SelectedItem = "Duty"
                                     Next
                                     m.Button3.Focus()
                                     m.Button3.PerformClick()
                                 End Sub)
        Dim before As List(Of String) = Nothing
        Ui.Run(Sub()
                   Dim f = OpenShifts()
                   AddShift(f, "Day", "08:00", "16:00")
                   AddShift(f, "Night", "16:00", "00:00", True)
                   f.Button1.PerformClick()
                   ' With mapping off, saving creates one report shift per shift under the same
                   ' name. It also sets each shift's bancimapname to that name, which is what
                   ' before collects.
                   before = Values("select name from bancimap order by idid")
                   before.AddRange(Values("select bancimapname from banci order by idid"))
                   ' Ticking CheckBox1 and clicking Button4 brings up Formmap, whose handler above
                   ' does the mapping.
                   f.CheckBox1.Checked = True
                   f.Button4.PerformClick()
               End Sub)
        Assert.Equal({"Day", "Night", "Day", "Night"}, before)
        ' The check runs inside Ui.Run with the forms, and Formmap must have closed once Button3
        ' accepted the mapping.
        Ui.Run(Sub() Assert.False(MyProject.Forms.Formmap.Visible))
        ' Turning mapping on is stored as yingshe = yes in setting1.
        Assert.Equal({"yes"}, Values("select yingshe from setting1"))
        Assert.Equal({"Day|Duty", "Night|Duty"}, Values("select name, bancimapname from banci order by idid"))
        ' The earlier Day and Night report shifts stay in place next to the new Duty.
        Assert.Equal({"Day", "Night", "Duty"}, Values("select name from bancimap order by idid"))
    End Sub

    <Fact>
    Public Sub MappingOkRefusesAnEmptyOrRepeatedNameAndAMissingReportShift()
        SeedShifts()
        ' Mapping is already on, so Button4 alone brings up Formmap.
        Db.Query("update setting1 set yingshe = 'yes'")
        Ui.WhenShown(Of Formmap)(Sub(m)
                                     m.Button5.PerformClick()
                                     m.Button1.PerformClick()
                                     ' This Button3 meets the new unnamed row and gives the
                                     ' not-finish message.
                                     m.Button3.PerformClick()
                                     ' Naming the row Day repeats an existing report-shift name,
                                     ' which gives the second message.
                                     m.DataGridView2.Rows(2).Cells(1).Value = "Day"
                                     m.Button3.PerformClick()
                                     m.DataGridView2.Rows(2).Cells(1).Value = "Duty"
                                     ' bsmap.Position makes report shift 0, Day, current for
                                     ' Button2 to delete. Shift Day still points at it, so the
                                     ' next Button3 names Day in its message.
                                     m.bsmap.Position = 0
                                     m.Button2.PerformClick()
                                     m.Button3.PerformClick()
                                     ' None of the refusals stores anything, so bancimap still
                                     ' holds only Day and Night afterwards.
                                     m.Button4.PerformClick()
                                 End Sub)
        Ui.Run(Sub() OpenShifts().Button4.PerformClick())
        Assert.Equal({"Report shift setting is not finish.", "Report shift name  is repeated .", "Shift：Daymust be modified ."}, Ui.Messages)
        Assert.Equal({"Day", "Night"}, Values("select name from bancimap order by idid"))
    End Sub

    <Fact>
    Public Sub MappingDeleteRemovesTheReportShiftTheGridShowsCurrent()
        SeedShifts()
        Db.Query("update setting1 set yingshe = 'yes'")
        ' SeedShifts writes banci directly, so bancimap holds only A, B and C when Formmap opens.
        For Each name In {"A", "B", "C"}
            Db.Query("insert into bancimap (name) values (?)", name)
        Next
        Dim left As List(Of String) = Nothing
        Ui.WhenShown(Of Formmap)(Sub(m)
                                     For i = 1 To 2
                                         ' DataGridView2(1, 0) is column 1 of row 0, and Button2
                                         ' deletes the report shift whose cell is current. The two
                                         ' rounds remove A and then B, leaving C.
                                         m.DataGridView2.CurrentCell = m.DataGridView2(1, 0)
                                         m.Button2.PerformClick()
                                     Next
                                     left = Column(m.DataGridView2, 1)
                                     m.Close()
                                 End Sub)
        Ui.Run(Sub() OpenShifts().Button4.PerformClick())
        Assert.Equal({"C"}, left)
    End Sub

    Private Function OpenGroups() As Formbancizu
        MyProject.Forms.Form1.Show()
        MyProject.Forms.Form1.FormbancizuToolStripMenuItem.PerformClick()
        Return MyProject.Forms.Formbancizu
    End Function

    ''' <summary>The group names and, per group, the ticked shift columns as 1 and 0.</summary>
    Private Function Ticks(ByVal grid As DataGridView) As List(Of String)
        ' Column 1 is the group name, and each column from 2 on is one shift's tick box. An empty
        ' cell counts as unticked, so a fresh row shows 0s; a group with Day ticked and Night not
        ' gives Name:10.
        Dim list As New List(Of String)
        For Each row As DataGridViewRow In grid.Rows
            Dim text = row.Cells(1).Value.ToString & ":"
            For i = 2 To grid.ColumnCount - 1
                text &= If(CBool(If(row.Cells(i).Value, False)), "1", "0")
            Next
            list.Add(text)
        Next
        Return list
    End Function

    <Fact>
    Public Sub ShiftGroupsKeepTheirTickedShifts()
        SeedShifts()
        Ui.Run(Sub()
                   Dim f = OpenGroups()
                   ' Button2 appends a group row. Columns 2 and 3 are the tick boxes for Day and
                   ' Night, in id order.
                   f.Button2.PerformClick()
                   f.DataGridView1.Rows(0).Cells(1).Value = "All"
                   f.DataGridView1.Rows(0).Cells(2).Value = True
                   f.DataGridView1.Rows(0).Cells(3).Value = True
                   f.Button2.PerformClick()
                   f.DataGridView1.Rows(1).Cells(1).Value = "Nights"
                   f.DataGridView1.Rows(1).Cells(3).Value = True
                   f.Button1.PerformClick()
                   f.Close()
                   OpenGroups()
               End Sub)
        Ui.Run(Sub() Assert.Equal({"All:11", "Nights:01"}, Ticks(MyProject.Forms.Formbancizu.DataGridView1)))
        Assert.Empty(Ui.Messages)
        ' Ticked shifts are stored as their ids between @@ markers. All, with both ticked, is
        ' stored as @@1@@2@@, and Nights, with only Night, as @@2@@.
        Assert.Equal({"All|@@1@@2@@", "Nights|@@2@@"}, Values("select bancizumingcheng, baohanbanci from bancizu order by idid"))
    End Sub

    <Fact>
    Public Sub ShiftGroupsMoveDeleteAndCopyTicksFromTheContextMenu()
        SeedShifts()
        ' Spare starts with a null shift list. It shows no ticks and is saved back as @@.
        Db.Query("insert into bancizu (bancizumingcheng, baohanbanci) values ('Days', '@@1@@'), ('Nights', '@@2@@'), ('Spare', null)")
        ' This exclusion rule refers to the group Days through banciidid @1@, so the test can
        ' check that the reference follows Days.
        Db.Query("insert into paichutiaojian (renyuan, paizai, banci, banciidid, xuandingbancizu) values ('Li', 'not_in', 'Days', '@1@', 1)")
        Ui.Run(Sub() OpenGroups())
        Ui.Run(Sub()
                   Dim f = MyProject.Forms.Formbancizu
                   Dim grid = f.DataGridView1
                   grid.CurrentCell = grid.Rows(0).Cells(1)
                   ' Button6 moves the current group, Days, down one place.
                   f.Button6.PerformClick()
                   Assert.Equal({"Nights:01", "Days:10", "Spare:00"}, Ticks(grid))
                   ' Copy takes the current row's ticks, Days:10, and Paste puts them on Spare.
                   ' The three menu items after it invert, tick all and untick all on that row.
                   f.CopyRowToolStripMenuItem.PerformClick()
                   grid.CurrentCell = grid.Rows(2).Cells(1)
                   f.PasteRowToolStripMenuItem.PerformClick()
                   Assert.Equal("Spare:10", Ticks(grid)(2))
                   f.InvertSelectionToolStripMenuItem.PerformClick()
                   Assert.Equal("Spare:01", Ticks(grid)(2))
                   f.SecectToolStripMenuItem.PerformClick()
                   Assert.Equal("Spare:11", Ticks(grid)(2))
                   f.SelectNoneToolStripMenuItem.PerformClick()
                   Assert.Equal("Spare:00", Ticks(grid)(2))
                   ' Button5 moves the current group, Spare, up one place.
                   f.Button5.PerformClick()
                   Assert.Equal({"Nights:01", "Spare:00", "Days:10"}, Ticks(grid))
                   grid.ClearSelection()
                   grid.Rows(0).Selected = True
                   ' Nights is deleted after its confirmation, and then the grid is saved.
                   f.Button3.PerformClick()
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Are you sure to delete the shift_collection？"}, Ui.Messages)
        ' Spare and Days are stored in their new order, and Spare's empty list is stored as @@.
        Assert.Equal({"Spare|@@", "Days|@@1@@"}, Values("select bancizumingcheng, baohanbanci from bancizu order by idid"))
        ' The rule's @1@ now reads @3@, following Days from first to third place.
        Assert.Equal({"@3@"}, Values("select banciidid from paichutiaojian"))
    End Sub

    <Fact>
    Public Sub ShiftGroupSaveRefusesAnEmptyOrRepeatedName()
        Ui.Run(Sub()
                   Dim f = OpenGroups()
                   f.Button2.PerformClick()
                   ' A group row with no name makes this save give the empty-content message.
                   f.Button1.PerformClick()
                   f.DataGridView1.Rows(0).Cells(1).Value = "Days"
                   f.Button2.PerformClick()
                   ' Two rows both named Days make the next save give the repeated-name message.
                   ' Since both saves are refused, bancizu stays empty.
                   f.DataGridView1.Rows(1).Cells(1).Value = "Days"
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Some content is empty .！", "The name is repeated."}, Ui.Messages)
        Assert.Empty(Db.Query("select * from bancizu").Rows)
    End Sub

    <Fact>
    Public Sub OptionsAreSavedAndTheIntervalFlagIsSetInItsWindow()
        SeedShifts()
        Dim shown As List(Of String) = Nothing
        ' MySettings.Default holds user settings that outlive both the test and Db.Fresh, so the
        ' four values are kept here and written back in Finally.
        Dim settings = MySettings.Default
        Dim defaults = {settings.riqigeshi, settings.paiban_point, settings.dingzhi, settings.zongzuobiao}
        ' Runs when the interval window opens. It ticks the flag for Night, row 1, clicks Button1,
        ' and reads column 1 of the settings window's grid before Button2.
        Ui.WhenShown(Of Formjiangebanci)(Sub(j)
                                             j.DataGridView1.Rows(1).Cells(1).Value = True
                                             j.Button1.PerformClick()
                                             ' Both values read True, because Day was already
                                             ' seeded with jiange 1 and Night has just been
                                             ' ticked.
                                             shown = Column(MyProject.Forms.Formsettings.DataGridView1, 1)
                                             j.Button2.PerformClick()
                                         End Sub)
        Try
            Ui.Run(Sub()
                       MyProject.Forms.Form1.Show()
                       MyProject.Forms.Form1.FormsettingsToolStripMenuItem.PerformClick()
                       Dim f = MyProject.Forms.Formsettings
                       ' The assertions show each control's setting: RadioButton2 sets riqigeshi
                       ' to onlydate and RadioButton8 sets paiban_point to custom. TextBox1 sets
                       ' dingzhi, and RadioButton10 sets zongzuobiao to employee.
                       f.RadioButton2.Checked = True
                       f.RadioButton8.Checked = True
                       f.TextBox1.Text = "43210"
                       f.RadioButton10.Checked = True
                       f.Button1.PerformClick()
                       f.Button2.PerformClick()
                   End Sub)
            Assert.Equal({"True", "True"}, shown)
            ' After the two clicks, banci holds the interval flag for both shifts.
            Assert.Equal({"Day|True", "Night|True"}, Values("select name, jiange from banci order by idid"))
            Assert.Equal({"onlydate", "custom", "43210", "employee"}, {settings.riqigeshi, settings.paiban_point, settings.dingzhi, settings.zongzuobiao})
            Ui.Run(Sub()
                       ' Reopening the settings window must show the same radio buttons checked,
                       ' so the options are read back as well as written.
                       MyProject.Forms.Form1.FormsettingsToolStripMenuItem.PerformClick()
                       Dim f = MyProject.Forms.Formsettings
                       Assert.True(f.RadioButton2.Checked And f.RadioButton8.Checked And f.RadioButton10.Checked)
                   End Sub)
        Finally
            ' Restores and saves the original four settings even when an assertion fails, so later
            ' tests and runs start from the same options.
            settings.riqigeshi = defaults(0) : settings.paiban_point = defaults(1) : settings.dingzhi = defaults(2) : settings.zongzuobiao = defaults(3)
            settings.Save()
        End Try
    End Sub
End Class

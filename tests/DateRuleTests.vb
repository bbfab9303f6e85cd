Imports auto_shifts_table.My

''' <summary>The date range (Formtime), the date groups (Formriqizu) and the special demands (Formrule).</summary>
Public Class DateRuleTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so Db.Fresh runs once before each
    ''' Fact.
    ''' </summary>
    Public Sub New()
        Db.Fresh()
    End Sub

    ''' <summary>Opens a window from the main window's menu and returns its default instance.</summary>
    Private Function Open(Of T As Form)(ByVal item As String) As T
        MyProject.Forms.Form1.Show()
        ' The menu item's name is the form name plus "ToolStripMenuItem", so "Formtime" clicks
        ' FormtimeToolStripMenuItem on the main window.
        CType(Ui.Part(MyProject.Forms.Form1, item & "ToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        ' CallByName reads the property named item from MyProject.Forms, which is that form's
        ' default instance, and the Object it returns is converted to T.
        Return CallByName(MyProject.Forms, item, CallType.Get)
    End Function

    ''' <summary>Sets the date range through Formtime: 2027-03-01 (a Monday) to 2027-03-14.</summary>
    Private Sub SetRange()
        Dim f = Open(Of Formtime)("Formtime")
        ' 1 to 14 March inclusive is 14 days, and the later tests count on that: 14 rows, 16 grid
        ' columns, days 1 to 14.
        f.dt1.Value = New Date(2027, 3, 1)
        f.dt2.Value = New Date(2027, 3, 14)
        f.baocun.PerformClick()
        f.Close()
    End Sub

    ''' <summary>Clicks a check box as the mouse does: it changes its state, then raises MouseClick.</summary>
    Private Sub ClickBox(ByVal box As CheckBox)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' OnClick is protected, so it is called through reflection; on a CheckBox it flips Checked
        ' when AutoCheck is on, before any handler sees the click.
        GetType(Control).GetMethod("OnClick", flags).Invoke(box, {EventArgs.Empty})
        ' OnMouseClick runs second, so MouseClick handlers find the box already in its new state:
        ' left button, one click, at (1, 1), wheel delta 0.
        GetType(Control).GetMethod("OnMouseClick", flags).Invoke(box, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
    End Sub

    ''' <summary>The days of the month ticked in a row of the date-group grid.</summary>
    Private Function Ticked(ByVal f As Formriqizu, ByVal row As Integer) As String
        Dim days As New List(Of String)
        ' Columns 0 and 1 hold no dates (AddGroup writes the name into cell 1), so the date
        ' columns start at index 2.
        For c = 2 To f.DataGridView1.ColumnCount - 1
            ' Each date column is named by its date, so the name "2027-03-06" adds "6".
            If f.DataGridView1.Rows(row).Cells(c).Value = True Then days.Add(CDate(f.DataGridView1.Columns(c).Name).Day)
        Next
        ' A row with no ticks gives "", which the select-none and invert checks compare against.
        Return String.Join(",", days)
    End Function

    Private Sub AddGroup(ByVal f As Formriqizu, ByVal name As String)
        ' Button2 appends a row, so the last row is the new group and its name goes into cell 1.
        f.Button2.PerformClick()
        f.DataGridView1.Rows(f.DataGridView1.Rows.Count - 1).Cells(1).Value = name
    End Sub

    <Fact>
    Public Sub TheDateRangeIsSavedAsOneRowPerDayAndShownAgain()
        Ui.Run(Sub()
                   Dim f = Open(Of Formtime)("Formtime")
                   f.dt1.Value = New Date(2027, 3, 1)
                   f.dt2.Value = New Date(2027, 3, 14)
                   f.baocun.PerformClick()
                   ' Label3 shows the day count of the saved range: 1 to 14 March gives "14day".
                   Assert.Equal("14day", f.Label3.Text)
                   f.Close()
                   f = Open(Of Formtime)("Formtime")
                   ' Only the date part is compared, so any time of day the picker holds does not
                   ' matter.
                   Assert.Equal(New Date(2027, 3, 1), f.dt1.Value.Date)
                   Assert.Equal(New Date(2027, 3, 14), f.dt2.Value.Date)
               End Sub)
        Assert.Empty(Ui.Messages)
        Dim rows = Db.Query("select riqi from riqileixing order by riqi")
        Assert.Equal(14, rows.Rows.Count)
        ' With the rows ordered by riqi, index 13 is the 14th and last day of the range.
        Assert.Equal(New Date(2027, 3, 14), rows.Rows(13)(0))
    End Sub

    <Fact>
    Public Sub AnEndBeforeTheStartIsRefused()
        Ui.Run(Sub()
                   SetRange()
                   Dim f = Open(Of Formtime)("Formtime")
                   f.dt1.Value = New Date(2027, 4, 10)
                   f.dt2.Value = New Date(2027, 4, 1)
                   ' Label3 reports the wrong order as soon as both values are set, before baocun
                   ' is clicked.
                   Assert.Equal("Sequence error", f.Label3.Text)
                   f.baocun.PerformClick()
                   f.Close()
               End Sub)
        Assert.Equal({"Date sequence error."}, Ui.Messages)
        ' Both counts stay 14 and all rows fall in 1 to 14 March, so the refused save left the
        ' earlier range untouched.
        Assert.Equal(14, Db.Query("select * from riqileixing where riqi between ? and ?", New Date(2027, 3, 1), New Date(2027, 3, 14)).Rows.Count)
        Assert.Equal(14, Db.Query("select * from riqileixing").Rows.Count)
    End Sub

    <Fact>
    Public Sub AWeekendGroupIsTickedWithTheWeekdayBoxesAndShownAgain()
        Ui.Run(Sub()
                   SetRange()
                   Dim f = Open(Of Formriqizu)("Formriqizu")
                   ' 16 columns are the 2 leading columns plus one for each of the 14 days.
                   Assert.Equal(16, f.DataGridView1.ColumnCount)
                   ' 1 March 2027 is a Monday, so 6 March is a Saturday and is coloured
                   ' LightCoral, while Monday 8 March is not; CObj lets BackColor be read
                   ' late-bound.
                   Assert.Equal("LightCoral", CObj(f.DataGridView1.Columns("2027-03-06").DefaultCellStyle).BackColor.Name)
                   Assert.NotEqual("LightCoral", CObj(f.DataGridView1.Columns("2027-03-08").DefaultCellStyle).BackColor.Name)
                   AddGroup(f, "Weekend")
                   ' The test expects CheckBox6 and CheckBox7 to tick the Saturdays and Sundays of
                   ' the range: 6, 7, 13 and 14.
                   ClickBox(f.CheckBox6)
                   ClickBox(f.CheckBox7)
                   f.Button1.PerformClick()
                   f.Close()
               End Sub)
        ' Reopening and reading happen in separate Ui.Run calls, so the ticks come from the stored
        ' group, not from the closed window.
        Ui.Run(Sub() Open(Of Formriqizu)("Formriqizu"))
        Ui.Run(Sub() Assert.Equal("6,7,13,14", Ticked(MyProject.Forms.Formriqizu, 0)))
        Assert.Empty(Ui.Messages)
        ' The stored value joins the dates with "@@" and also puts "@@" at both ends.
        Assert.Equal("@@2027-03-06@@2027-03-07@@2027-03-13@@2027-03-14@@", Db.Query("select baohanriqi from riqizu where riqizumingcheng = ?", "Weekend").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub TheFreeCycleTicksEveryNthDateAndRefusesANonNumericCycle()
        Ui.Run(Sub()
                   SetRange()
                   Dim f = Open(Of Formriqizu)("Formriqizu")
                   AddGroup(f, "Every third")
                   f.ComboBox1.Text = "2027-03-02"
                   ' Starting on 2 March with a cycle of 3 gives 2, 5, 8, 11 and 14; the next
                   ' date, 17, lies past the range.
                   f.TextBox1.Text = "3"
                   ClickBox(f.CheckBox8)
                   Assert.Equal("2,5,8,11,14", Ticked(f, 0))
                   f.TextBox1.Focus()
                   f.TextBox1.Text = "x"
                   f.Button11.Focus()
                   ' Moving the focus to Button11 fails and it stays on TextBox1, because "x" is
                   ' refused as a cycle.
                   Assert.Same(f.TextBox1, f.ActiveControl)
               End Sub)
        Assert.Equal({"Please input digital here."}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub AnEmptyOrRepeatedGroupNameIsRefused()
        Ui.Run(Sub()
                   SetRange()
                   Dim f = Open(Of Formriqizu)("Formriqizu")
                   AddGroup(f, "Weekend")
                   ' A name of one space counts as empty and is refused on the first save; the
                   ' second save then finds "Weekend" twice.
                   AddGroup(f, " ")
                   f.Button1.PerformClick()
                   f.DataGridView1.Rows(1).Cells(1).Value = "Weekend"
                   f.Button1.PerformClick()
               End Sub)
        Assert.Equal({"Date_collection name is not complete.", "Date_collection name is repeated,please check."}, Ui.Messages)
        ' Neither save wrote anything, so no groups are stored.
        Assert.Equal(0, Db.Query("select * from riqizu").Rows.Count)
    End Sub

    <Fact>
    Public Sub GroupsAreDeletedAndMovedWithTheRulesThatNameThem()
        ' This rule names date group id 1 ('@1@' with xuandingriqizu set), which after the first
        ' save below is group A.
        Db.Query("insert into paichutiaojian (renyuanidid, riqiidid, banciidid, xuandingriqizu) values ('@allemployee@', '@1@', '@allshift@', 1)")
        Ui.Run(Sub()
                   SetRange()
                   Dim f = Open(Of Formriqizu)("Formriqizu")
                   AddGroup(f, "A")
                   ' Button11 ticks every date of the current row, so A gets all 14 days.
                   f.Button11.PerformClick()
                   AddGroup(f, "B")
                   AddGroup(f, "C")
                   f.Button1.PerformClick()
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(1)
                   f.Button5.PerformClick()
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(1)
                   f.Button6.PerformClick()
                   f.Button1.PerformClick()
                   ' Button3 with no row selected is refused with the first message; the second
                   ' Button3 asks to delete row 1.
                   f.Button3.PerformClick()
                   f.DataGridView1.Rows(1).Selected = True
                   f.Button3.PerformClick()
                   f.Button1.PerformClick()
                   f.Close()
               End Sub)
        Assert.StartsWith("Please select a date_collection", Ui.Messages(0))
        Assert.Equal("Are you sure to delete date_collection？", Ui.Messages(1))
        Dim groups = Db.Query("select idid, riqizumingcheng, baohanriqi from riqizu order by idid")
        ' The moves leave B first with id 1 and A with id 3, and deleting row 1 leaves them with
        ' those ids.
        Assert.Equal({"1 B", "3 A"}, {groups.Rows(0)(0) & " " & groups.Rows(0)(1), groups.Rows(1)(0) & " " & groups.Rows(1)(1)})
        ' Each of A's 14 dates takes 12 characters ("@@" plus a 10-character date), and the
        ' closing "@@" adds 2, so the length is 170.
        Assert.Equal(14 * 12 + 2, groups.Rows(1)(2).ToString.Length)
        ' The rule followed A from id 1 to id 3.
        Assert.Equal("@3@", Db.Query("select riqiidid from paichutiaojian").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub SelectAllNoneInvertAndCopyPasteChangeTheTicks()
        Ui.Run(Sub()
                   SetRange()
                   Dim f = Open(Of Formriqizu)("Formriqizu")
                   AddGroup(f, "A")
                   AddGroup(f, "B")
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
                   f.Button11.PerformClick()
                   Assert.Equal(14, Ticked(f, 0).Split(","c).Length)
                   f.Button12.PerformClick()
                   Assert.Equal("", Ticked(f, 0))
                   ' Column 3 is the second date column, so this ticks day 2, and inverting ticks
                   ' every day except 2.
                   f.DataGridView1.Rows(0).Cells(3).Value = True
                   f.Button13.PerformClick()
                   Assert.Equal("1,3,4,5,6,7,8,9,10,11,12,13,14", Ticked(f, 0))
                   f.CopyRowToolStripMenuItem.PerformClick()
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(1)
                   f.PasteRowToolStripMenuItem.PerformClick()
                   Assert.Equal(Ticked(f, 0), Ticked(f, 1))
                   f.SelectNoneToolStripMenuItem.PerformClick()
                   Assert.Equal("", Ticked(f, 1))
                   ' Selecting all and then inverting leaves row 1 with no ticks.
                   f.SecectToolStripMenuItem.PerformClick()
                   f.InvertSelectionToolStripMenuItem.PerformClick()
                   Assert.Equal("", Ticked(f, 1))
               End Sub)
        Assert.Empty(Ui.Messages)
    End Sub

    ''' <summary>Two employees, a group, two shifts, a shift group and a date group, stored as their windows store them.</summary>
    Private Sub SeedRuleLists()
        Db.Query("insert into jibenxinxi (ID, name) values (1, 'Li'), (2, 'Wang')")
        ' Groups list their members' IDs joined by "@@", the same form as the dates of a date
        ' group.
        Db.Query("insert into renyuanzu (name, baohanrenyuan) values ('Night', '@@1@@2@@')")
        Db.Query("insert into banci (name, qishishijian, zhongzhishijian, biaoti, renshu) values ('Day', '08:00', '16:00', '@alldate@', 1), ('Late', '16:00', '23:00', '@alldate@', 1)")
        Db.Query("insert into bancizu (bancizumingcheng, baohanbanci) values ('Both', '@@1@@2@@')")
        Db.Query("insert into riqizu (riqizumingcheng, baohanriqi) values ('Weekend', '@@2027-03-06@@2027-03-07@@')")
    End Sub

    Private Function Rules(ByVal f As Formrule) As String
        Dim lines As New List(Of String)
        For Each row As DataGridViewRow In f.DataGridView1.Rows
            ' Cells are read in the order 0, 1, 3, 2, so each line reads who, demand, shift, day,
            ' the same order as AddRule's arguments.
            lines.Add(String.Join(" ", row.Cells(0).Value, row.Cells(1).Value, row.Cells(3).Value, row.Cells(2).Value))
        Next
        Return String.Join("; ", lines)
    End Function

    Private Sub AddRule(ByVal f As Formrule, ByVal who As String, ByVal demand As String, ByVal shift As String, ByVal day As String)
        f.ComboBox1.Text = who
        f.ComboBox2.Text = demand
        f.ComboBox4.Text = shift
        f.ComboBox3.Text = day
        f.Button1.PerformClick()
    End Sub

    <Fact>
    Public Sub RulesForEmployeesAndGroupsAreSavedAndShownWithTheirNames()
        SeedRuleLists()
        Ui.Run(Sub()
                   SetRange()
                   Dim f = Open(Of Formrule)("Formrule")
                   Assert.Equal({"Li", "Wang"}, f.ComboBox1.Items.Cast(Of String))
                   AddRule(f, "Wang", "limited_in", "Day", "2027-03-02")
                   ' These radio buttons switch the three lists from single entries to groups,
                   ' each headed by its "all" entry.
                   f.RadioButton2.Checked = True
                   f.RadioButton6.Checked = True
                   f.RadioButton4.Checked = True
                   Assert.Equal({"@allemployee@", "Night"}, f.ComboBox1.Items.Cast(Of String))
                   Assert.Equal({"@allshift@", "Both"}, f.ComboBox4.Items.Cast(Of String))
                   Assert.Equal({"@alldate@", "Weekend"}, f.ComboBox3.Items.Cast(Of String))
                   AddRule(f, "Night", "not_in", "Both", "Weekend")
                   f.Button2.PerformClick()
                   f.Close()
               End Sub)
        ' The name changes after the rules were saved, and the reopened window shows "Wang Wu", so
        ' the name shown comes from the stored ID @2@.
        Db.Query("update jibenxinxi set name = 'Wang Wu' where name = 'Wang'")
        Ui.Run(Sub() Assert.Equal("Wang Wu limited_in Day 2027-03-02; Night not_in Both Weekend", Rules(Open(Of Formrule)("Formrule"))))
        Assert.Empty(Ui.Messages)
        Dim stored = Db.Query("select renyuanidid, riqiidid, banciidid, xuandingrenyuanzu, xuandingriqizu, xuandingbancizu from paichutiaojian order by idid")
        ' The first rule stores employee 2, the date and shift 1 as IDs, with all three group
        ' flags off.
        Assert.Equal({"@2@", "@2027-03-02@", "@1@", False, False, False}, stored.Rows(0).ItemArray)
        ' The second rule stores group ID 1 for employee, date and shift, with all three group
        ' flags on.
        Assert.Equal({"@1@", "@1@", "@1@", True, True, True}, stored.Rows(1).ItemArray)
    End Sub

    <Fact>
    Public Sub RulesAreMovedAndDeletedAndAnEmptyFieldAddsNothing()
        SeedRuleLists()
        Ui.Run(Sub()
                   SetRange()
                   Dim f = Open(Of Formrule)("Formrule")
                   ' An empty demand is refused with the one message and adds no row, so three
                   ' rules remain.
                   AddRule(f, "Li", "", "Day", "2027-03-04")
                   AddRule(f, "Li", "not_in", "Day", "2027-03-01")
                   AddRule(f, "Wang", "not_in", "Late", "2027-03-02")
                   AddRule(f, "Li", "limited_in", "Late", "2027-03-03")
                   f.Button2.PerformClick()
                   ' Whichever way each button moves the current row, these three moves end with
                   ' "Li limited_in Late" in row 2, which Button3 deletes.
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(0)
                   f.Button6.PerformClick()
                   f.Button6.PerformClick()
                   f.Button5.PerformClick()
                   f.DataGridView1.ClearSelection()
                   f.DataGridView1.Rows(2).Selected = True
                   f.Button3.PerformClick()
                   f.Button2.PerformClick()
                   f.Close()
               End Sub)
        Assert.Equal({"Some content not complete."}, Ui.Messages)
        Dim stored = Db.Query("select renyuan || ' ' || banci from paichutiaojian order by idid")
        ' The second save stores the rules in their new order: "Wang Late", then "Li Day".
        Assert.Equal({"Wang Late", "Li Day"}, {stored.Rows(0)(0), stored.Rows(1)(0)})
    End Sub

    <Fact>
    Public Sub RulesWhoseEmployeeGroupShiftOrDateGroupIsGoneAreRemovedOnOpening()
        SeedRuleLists()
        ' Only the first rule names things that exist; the other five name ID 9 as an employee, an
        ' employee group, a date group, a shift and a shift group.
        Db.Query("insert into paichutiaojian (renyuan, paizai, riqi, banci, renyuanidid, riqiidid, banciidid, xuandingrenyuanzu, xuandingriqizu, xuandingbancizu) values " &
                 "('Li', 'not_in', '@alldate@', 'Day', '@1@', '@alldate@', '@1@', 0, 0, 0), ('Gone', 'not_in', '@alldate@', 'Day', '@9@', '@alldate@', '@1@', 0, 0, 0), " &
                 "('Gone', 'not_in', '@alldate@', 'Day', '@9@', '@alldate@', '@1@', 1, 0, 0), ('Li', 'not_in', 'Gone', 'Day', '@1@', '@9@', '@1@', 0, 1, 0), " &
                 "('Li', 'not_in', '@alldate@', 'Gone', '@1@', '@alldate@', '@9@', 0, 0, 0), ('Li', 'not_in', '@alldate@', 'Gone', '@1@', '@alldate@', '@9@', 0, 0, 1)")
        Ui.Run(Sub()
                   Dim f = Open(Of Formrule)("Formrule")
                   ' The window shows only Li's rule, with "@alldate@" as its day.
                   Assert.Equal("Li not_in Day @alldate@", Rules(f))
                   f.Close()
               End Sub)
        ' Opening the window also deleted the five rules from the table, not just from the grid.
        Assert.Equal(1, Db.Query("select * from paichutiaojian").Rows.Count)
    End Sub
End Class

Imports auto_shifts_table.My

''' <summary>
''' The duty table (Formpaiban), work time (Formworktime) and shift counts (Formbanshu), on data
''' stored as the program's own windows store it: employees Li, Wang, Zhang, Zhao (idid 1-4),
''' shifts Day 08:00-16:00 for 2 people and Night 20:00-08:00 for 1 (idid 1, 2), 2027-03-01 to
''' 2027-03-07, and with mapping off one report shift per shift, named after it.
''' </summary>
Public Class ScheduleTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each Fact and calls Dispose after it. So every test gets
    ''' this data on a fresh database file, and the settings are put back afterwards.
    ''' </summary>
    Public Sub New()
        Db.Fresh()
        Options("no", "dateandweekday", "date")
        ' Inserted in this order so the idids match the class summary; rules below refer to people
        ' by them, such as "@4@" for Zhao.
        For Each name In {"Li", "Wang", "Zhang", "Zhao"}
            Db.Query("insert into jibenxinxi (ID, name) values (0, ?)", name)
        Next
        ' Day lasts 8 hours, and Night, crossing midnight, lasts 12. The worktime test counts with
        ' these.
        Shift("Day", "08:00", "16:00", False, 2)
        Shift("Night", "20:00", "08:00", True, 1)
        For day = 1 To 7
            ' Dates are stored as text with a zero time; Duties reads back only their first 10
            ' characters.
            Db.Query("insert into riqileixing (riqi) values (?)", New Date(2027, 3, day).ToString("yyyy-MM-dd HH:mm:ss"))
        Next
    End Sub

    ''' <summary>Leaves the options as they ship, also in the settings file, which the scheduler's window saves.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Options("no", "dateandweekday", "date")
        MySettings.Default.Save()
    End Sub

    Private Sub Options(ByVal yingshe As String, ByVal riqigeshi As String, ByVal zongzuobiao As String)
        ' paiban_point and dingzhi are reset on every call because one test changes them.
        MySettings.Default.paiban_point = "distance"
        MySettings.Default.dingzhi = "01234"
        MySettings.Default.yingshe = yingshe
        MySettings.Default.riqigeshi = riqigeshi
        MySettings.Default.zongzuobiao = zongzuobiao
        ' yingshe is written both to the user settings and to setting1, so the two agree.
        Db.Query("update setting1 set yingshe = ?", yingshe)
    End Sub

    ''' <summary>A shift as Formbanci saves it (no limits, every date), with its report shift as Formbanci's closing makes it.</summary>
    Private Sub Shift(ByVal name As String, ByVal start As String, ByVal finish As String, ByVal overnight As Boolean, ByVal people As Integer, Optional ByVal report As String = Nothing)
        ' Without a report name, each shift gets a bancimap row of its own name, so Day's is idid
        ' 1 and Night's idid 2, which the shift counting test relies on. With a report name, no
        ' row is added, and one with that name must already exist.
        If report Is Nothing Then
            report = name
            Db.Query("insert into bancimap (name, yiju2, tbzx, tbzd) values (?, 0, 'no_definition', 'no_definition')", name)
        End If
        ' ciri is -1 for a shift ending the next day and 0 otherwise; the rule flags below use the
        ' same -1/0.
        Db.Query("insert into banci (name, qishishijian, zhongzhishijian, ciri, fenbu, biaoti, renshu, houju, qianju, xinshui, bancijibie, lxzbmin, lxzb, lxxx, abmin, abmax, bancimapname, jiange) " &
                 "values (?, ?, ?, ?, '@alldate@', '@alldate@', ?, 0, 0, 0, 100, 'no_definition', 'no_definition', 'no_definition', 'no_definition', 'no_definition', ?, 0)",
                 name, start, finish, If(overnight, -1, 0), people, report)
    End Sub

    ''' <summary>A special demand as Formrule saves it: the names shown, the ids wrapped in "@", and which of the three are groups.</summary>
    Private Sub Rule(ByVal who As String, ByVal paizai As String, ByVal dates As String, ByVal shifts As String, ByVal whoId As String, ByVal datesId As String, ByVal shiftsId As String,
                     ByVal peopleGroup As Boolean, ByVal dateGroup As Boolean, ByVal shiftGroup As Boolean)
        Db.Query("insert into paichutiaojian (renyuan, paizai, riqi, banci, renyuanidid, riqiidid, banciidid, xuandingrenyuanzu, xuandingriqizu, xuandingbancizu) values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                 who, paizai, dates, shifts, whoId, datesId, shiftsId, If(peopleGroup, -1, 0), If(dateGroup, -1, 0), If(shiftGroup, -1, 0))
    End Sub

    ''' <summary>Opens the scheduler from the main window's menu and builds the table.</summary>
    Private Function Build() As Formpaiban
        MyProject.Forms.Form1.Show()
        MyProject.Forms.Form1.FormpaibanToolStripMenuItem.PerformClick()
        Dim f = MyProject.Forms.Formpaiban
        ' Button8 builds the table from the stored data.
        f.Button8.PerformClick()
        Return f
    End Function

    Private Function Cells(ByVal grid As DataGridView) As List(Of String())
        Dim rows As New List(Of String())
        For Each row As DataGridViewRow In grid.Rows
            ' Nothing and DBNull both read as "", so empty cells compare equal to "".
            rows.Add(row.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(If(c.Value Is Nothing OrElse IsDBNull(c.Value), "", c.Value))).ToArray())
        Next
        Return rows
    End Function

    Private Function Headers(ByVal grid As DataGridView) As String()
        Return grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray()
    End Function

    ''' <summary>The names in a cell, which the program writes each after two spaces.</summary>
    Private Function Names(ByVal cell As String) As String()
        ' "  Li  Wang" gives {"Li", "Wang"}, and an empty cell gives an empty array.
        Return cell.Split({"  "}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>The duties stored in zhibandibiao, as "yyyy-MM-dd shift name".</summary>
    Private Function Duties() As List(Of String)
        ' Only rows marked '1' count. substr keeps the date without the time, and ordering by
        ' date, shift idid and name makes the lists comparable; a row reads like "2027-03-01 Day
        ' Li".
        Return Db.Query("select substr(z.riqi, 1, 10) || ' ' || b.name || ' ' || j.name from zhibandibiao z, banci b, jibenxinxi j " &
                        "where z.banciidid = b.idid and z.xingmingidid = j.idid and z.shifouzhiban = '1' order by z.riqi, b.idid, j.name").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList()
    End Function

    Private Function OnDuty(ByVal name As String, Optional ByVal shift As String = "") As List(Of String)
        ' With no shift, the ending is a space and the name, so every shift of that person
        ' matches. OnDuty("Li") takes both "2027-03-01 Day Li" and "2027-03-02 Night Li";
        ' OnDuty("Li", "Night") takes only the second.
        Return Duties().Where(Function(d) d.EndsWith(shift & " " & name)).ToList()
    End Function

    <Fact>
    Public Sub TheShiftViewListsEachDateWithItsShiftsAndTheRestAsStored()
        ' Li may never work Night, on any date; the rule gives Li as "@1@" and Night as "@2@".
        Rule("Li", "not_in", "@alldate@", "Night", "@1@", "@alldate@", "@2@", False, True, False)
        Dim shown As List(Of String()) = Nothing, heads As String() = Nothing
        Ui.Run(Sub()
                   Dim f = Build()
                   Assert.True(f.DataGridView1.Visible)
                   shown = Cells(f.DataGridView1)
                   heads = Headers(f.DataGridView1)
               End Sub)
        Assert.Empty(Ui.Messages)
        Assert.Equal({"date", "Day", "Night", "rest"}, heads)
        Assert.Equal(7, shown.Count)
        Assert.Equal("2027-03-01 Monday", shown(0)(0))
        Dim listed As New List(Of String)
        For Each row In shown
            ' Every date row has 2 names under Day and 1 under Night, and rest lists the other
            ' employees in idid order.
            Assert.Equal({2, 1}, {Names(row(1)).Length, Names(row(2)).Length})
            Assert.Equal({"Li", "Wang", "Zhang", "Zhao"}.Except(Names(row(1) & row(2))), Names(row(3)))
            Dim day = row(0).Substring(0, 10)
            listed.AddRange(Names(row(1)).Select(Function(n) day & " Day " & n))
            listed.AddRange(Names(row(2)).Select(Function(n) day & " Night " & n))
        Next
        ' The names read from the grid are exactly the stored duties, compared as sorted lists.
        Assert.Equal(listed.OrderBy(Function(d) d), Duties().OrderBy(Function(d) d))
        Assert.Empty(OnDuty("Li", "Night"))
        ' For each employee, lxbs holds the Day count in col1 and the Night count in col2, and
        ' zhibancishu holds the total. Each must equal the count of stored duties.
        Dim counts = Db.Query("select j.name, j.zhibancishu, s.col1, s.col2 from jibenxinxi j, lxbs s where s.renmingidid = j.idid")
        For Each person As DataRow In counts.Rows
            Assert.Equal({OnDuty(person(0)).Count, OnDuty(person(0), "Day").Count, OnDuty(person(0), "Night").Count}, {CInt(person(1)), CInt(person(2)), CInt(person(3))})
        Next
    End Sub

    ''' <summary>A cell of the employee view: the person's shifts on that date, each after two spaces, or "  rest".</summary>
    Private Function Cell(ByVal name As String, ByVal day As Integer) As String
        ' Li on Day on the 3rd gives "  Day"; on both shifts, "  Day  Night", in shift idid order;
        ' with no duty, "  rest".
        Dim shifts = OnDuty(name).Where(Function(d) d.StartsWith(New Date(2027, 3, day).ToString("yyyy-MM-dd"))).Select(Function(d) "  " & d.Split(" "c)(1)).ToList()
        Return If(shifts.Count = 0, "  rest", String.Concat(shifts))
    End Function

    <Fact>
    Public Sub TheEmployeeViewShowsTheTableTheOtherWayRoundWithTheChosenDateFormat()
        Dim byDate As List(Of String()) = Nothing, byEmployee As List(Of String()) = Nothing
        Dim dateHeads As String() = Nothing, employeeHeads As String() = Nothing
        Ui.Run(Sub()
                   ' Options change inside the run, before each build: "onlydate" leaves only the
                   ' date in the first column.
                   Options("no", "onlydate", "date")
                   Dim f = Build()
                   f.RadioButton2.Checked = True
                   Assert.True(f.DataGridView2.Visible And Not f.DataGridView1.Visible)
                   byDate = Cells(f.DataGridView2)
                   dateHeads = Headers(f.DataGridView2)
                   ' "onlyweekday" with "employee" turns the second view around, giving one row
                   ' per employee and one weekday column per date. Button8 rebuilds the table, and
                   ' the radio button is checked again.
                   Options("no", "onlyweekday", "employee")
                   f.Button8.PerformClick()
                   f.RadioButton2.Checked = True
                   byEmployee = Cells(f.DataGridView2)
                   employeeHeads = Headers(f.DataGridView2)
               End Sub)
        Dim people = {"Li", "Wang", "Zhang", "Zhao"}
        Assert.Equal({"date"}.Concat(people), dateHeads)
        ' 2027-03-01 is a Monday, so the seven dates run Monday to Sunday.
        Assert.Equal({"employee", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "Sunday"}, employeeHeads)
        Assert.Equal(people, byEmployee.Select(Function(r) r(0)))
        For day = 1 To 7
            Assert.Equal(New Date(2027, 3, day).ToString("yyyy-MM-dd"), byDate(day - 1)(0))
            For k = 0 To 3
                ' Every cell of both views, with row and column swapped, must equal the one
                ' derived from the stored duties.
                Assert.Equal(Cell(people(k), day), byDate(day - 1)(k + 1))
                Assert.Equal(Cell(people(k), day), byEmployee(k)(day))
            Next
        Next
    End Sub

    <Fact>
    Public Sub ADayFirstRegionalDateFormatBuildsTheSameTable()
        Ui.Run(Sub()
                   Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                   ' en-GB writes dates day first, and the build must still give the full table.
                   ' The culture is restored in Finally so that later code on the thread keeps its
                   ' own.
                   Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
                   Try
                       Build()
                   Finally
                       Threading.Thread.CurrentThread.CurrentCulture = culture
                   End Try
               End Sub)
        Assert.Empty(Ui.Messages)
        ' 21 is 7 dates times 3 places (2 Day, 1 Night), all filled.
        Assert.Equal(21, Duties().Count)
    End Sub

    <Fact>
    Public Sub TooFewPeopleForAShiftStopsTheBuildWithItsDateAndName()
        ' Day now needs 5 people, but only 4 employees exist.
        Db.Query("update banci set renshu = 5 where name = 'Day'")
        Ui.Run(Sub() Assert.False(Build().DataGridView1.Visible))
        ' The message names the first date, written in the thread's short date format.
        Assert.Equal({New Date(2027, 3, 1).ToShortDateString() & " Day shift has not enough candidates."}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub MappingOnWithoutAReportShiftIsRefused()
        Options("yes", "dateandweekday", "date")
        ' Mapping is on, but no report shift is left.
        Db.Query("delete from bancimap")
        Ui.Run(Sub() Assert.False(Build().DataGridView1.Visible))
        Assert.Equal({"Shift_mapping setting error,please check."}, Ui.Messages)
        ' Nothing is stored when the build is refused.
        Assert.Empty(Duties())
    End Sub

    <Fact>
    Public Sub ExportingTheTableIsRefusedInTrialMode()
        Dim asked = False
        ' Any dialog that opens is closed and sets asked. asked staying False shows the refusal
        ' comes before any file dialog.
        Ui.WhenShown("DialogForm", Sub(d)
                                       asked = True
                                       d.Close()
                                   End Sub)
        Ui.Run(Sub() Build().Button7.PerformClick())
        Assert.Equal({"Sorry,this function is not useable in trial edition.Please buy registered edition."}, Ui.Messages)
        Assert.False(asked)
    End Sub

    <Fact>
    Public Sub WorktimeCountingShowsEachEmployeesHoursAndShiftCounts()
        Dim shown As List(Of String()) = Nothing
        Ui.WhenShown(Of Formworktime)(Sub(w)
                                          shown = Cells(w.DataGridView1)
                                          w.Close()
                                      End Sub)
        Ui.Run(Sub() Build().Button6.PerformClick())
        Assert.Equal({"Li", "Wang", "Zhang", "Zhao"}, shown.Select(Function(r) r(0)))
        For Each row In shown
            Dim days = OnDuty(row(0), "Day").Count, nights = OnDuty(row(0), "Night").Count
            ' A Day counts 8 hours and a Night 12: 3 Days and 2 Nights give "48", "5" and "
            ' Dayshift counting:3   Nightshift counting:2".
            Assert.Equal({CStr(days * 8 + nights * 12), CStr(days + nights), "   Dayshift counting:" & days & "   Nightshift counting:" & nights}, row.Skip(1))
        Next
    End Sub

    <Fact>
    Public Sub ShiftCountingShowsOriginalAndMappedCountsAndExportsTheShownView()
        ' Both shifts now report as one shift, "Duty". bancimap idid 1 is renamed with yiju2 -1,
        ' Night's idid 2 is removed, and the shifts are inserted again pointing at Duty.
        Options("yes", "dateandweekday", "date")
        Db.Query("delete from banci")
        Db.Query("update bancimap set name = 'Duty', yiju2 = -1 where idid = 1")
        Db.Query("delete from bancimap where idid = 2")
        Shift("Day", "08:00", "16:00", False, 2, "Duty")
        Shift("Night", "20:00", "08:00", True, 1, "Duty")
        Dim original As List(Of String()) = Nothing, mapped As List(Of String()) = Nothing
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "shift-counts.xls")
        ' Removing an older file first keeps a stale one from passing the checks.
        IO.File.Delete(file)
        Ui.Run(Sub()
                   Build()
                   MyProject.Forms.Form1.FormbanshuToolStripMenuItem.PerformClick()
                   Dim f = MyProject.Forms.Formbanshu
                   original = Cells(f.DataGridView1)
                   f.RadioButton2.Checked = True
                   Assert.True(f.DataGridView2.Visible And Not f.DataGridView1.Visible)
                   mapped = Cells(f.DataGridView2)
                   ' This is set up before Button2 opens the dialog held in f.sf2; it types the
                   ' path and presses Save, as ChooseFile does.
                   Ui.WhenShown("DialogForm", Sub(d)
                                                  Dim field = Function(name As String) GetType(FileDialog).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f.sf2)
                                                  field("fileNameComboBox").Text = file
                                                  field("openSaveButton").PerformClick()
                                              End Sub)
                   f.Button2.PerformClick()
               End Sub)
        Assert.Empty(Ui.Messages)
        For Each name In {"Li", "Wang", "Zhang", "Zhao"}
            Dim days = OnDuty(name, "Day").Count, nights = OnDuty(name, "Night").Count
            Assert.Equal({name, CStr(days), CStr(nights)}, original.Single(Function(r) r(0) = name))
            ' The mapped view adds both shifts under Duty, so 3 Day and 2 Night show as "5".
            Assert.Equal({name, CStr(days + nights)}, mapped.Single(Function(r) r(0) = name))
        Next
        Using stream = IO.File.OpenRead(file)
            Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(stream).GetSheet("Sheet1")
            ' LastRowNum is zero-based, so 4 means a header row and four employee rows.
            Assert.Equal(4, sheet.LastRowNum)
            Assert.Equal({"employee", "Duty"}, sheet.GetRow(0).Cells.Select(Function(c) c.ToString()))
            For r = 1 To 4
                ' The file holds the mapped view, the one shown when Button2 was clicked.
                Assert.Equal(mapped(r - 1), sheet.GetRow(r).Cells.Select(Function(c) c.ToString()))
            Next
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub AGroupOfPeopleLimitedToAShiftGroupWorksOnlyThere()
        ' Group Nights holds Li and Wang (1 and 2), and shift group Nightly holds only Night (2).
        Db.Query("insert into renyuanzu (name, baohanrenyuan) values ('Nights', '@@1@@2@@')")
        Db.Query("insert into bancizu (bancizumingcheng, baohanbanci) values ('Nightly', '@@2@@')")
        ' The group may work only within the shift group; the ids given here are those of the two
        ' groups, both 1.
        Rule("Nights", "limited_in", "@alldate@", "Nightly", "@1@", "@alldate@", "@1@", True, True, True)
        Ui.Run(Sub() Build())
        Assert.Empty(Ui.Messages)
        ' Night has 1 place on each of 7 dates, all taken by Li or Wang. Day's 14 places all fall
        ' to Zhang and Zhao.
        Assert.Equal(7, OnDuty("Li", "Night").Count + OnDuty("Wang", "Night").Count)
        Assert.Equal(14, OnDuty("Zhang", "Day").Count + OnDuty("Zhao", "Day").Count)
    End Sub

    <Fact>
    Public Sub AnEmployeeNotInADateGroupRestsOnItsDates()
        ' Midweek holds 3 and 4 March.
        Db.Query("insert into riqizu (riqizumingcheng, baohanriqi) values ('Midweek', '@@2027-03-03@@2027-03-04@@')")
        ' Zhao (4) may not work on Midweek dates, on any shift.
        Rule("Zhao", "not_in", "Midweek", "@allshift@", "@4@", "@1@", "@allshift@", False, True, True)
        Ui.Run(Sub() Build())
        Assert.Empty(Ui.Messages)
        Assert.Empty(OnDuty("Zhao").Where(Function(d) d.StartsWith("2027-03-03") Or d.StartsWith("2027-03-04")))
        ' The other employees still fill all 21 places.
        Assert.Equal(21, Duties().Count)
    End Sub

    <Fact>
    Public Sub AnEmployeeLimitedToOneShiftOnOneDateWorksOnlyThen()
        ' Wang (2) may work only Night (2), and only on 5 March.
        Rule("Wang", "limited_in", "2027-03-05", "Night", "@2@", "@2027-03-05@", "@2@", False, False, False)
        Ui.Run(Sub() Build())
        Assert.Empty(Ui.Messages)
        Assert.Equal({"2027-03-05 Night Wang"}, OnDuty("Wang"))
        Assert.Equal(21, Duties().Count)
    End Sub

    <Fact>
    Public Sub ACustomOrderWithAnUnusedIntervalFirstSortsByItsOtherKeys()
        Dim byDistance As List(Of String()) = Nothing, byCustom As List(Of String()) = Nothing
        Ui.Run(Sub()
                   Dim f = Build()
                   byDistance = Cells(f.DataGridView1)
                   ' Switching to the custom order "12340" and rebuilding must give the same table
                   ' as the distance order; Dispose puts both settings back.
                   MySettings.Default.paiban_point = "custom"
                   MySettings.Default.dingzhi = "12340"
                   f.Button8.PerformClick()
                   byCustom = Cells(f.DataGridView1)
               End Sub)
        Assert.Equal(byDistance, byCustom)
    End Sub
End Class

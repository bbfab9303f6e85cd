Imports auto_shifts_table.My

Public Class WindowTests
    Public Sub New()
        Db.Fresh()
    End Sub

    <Fact>
    Public Sub EveryWindowOpensFromTheMainWindowWithTheStoredRows()
        ' Each insert gives one of the tables named in windows a row, so every window checked
        ' below has data to load.
        Db.Query("insert into jibenxinxi (ID, name) values (?, ?)", 0, "Li")
        Db.Query("insert into taizhan (taizhanmingcheng) values (?)", "North")
        Db.Query("insert into banci (name, qishishijian, zhongzhishijian, fenbu, biaoti, renshu) values (?, ?, ?, ?, ?, ?)", "Day", "08:00", "16:00", "@alldate@", "@alldate@", 1)
        Db.Query("insert into bancizu (bancizumingcheng, baohanbanci) values (?, ?)", "Days", "@@1@@")
        Db.Query("insert into renyuanzu (name, baohanrenyuan) values (?, ?)", "Night", "@@1@@")
        Db.Query("insert into riqileixing (riqi) values (?)", New Date(2027, 3, 1))
        Db.Query("insert into riqizu (riqizumingcheng, baohanriqi) values (?, ?)", "Monday", "@@2027-03-01@@")
        Db.Query("insert into paichutiaojian (renyuan, paizai, riqi, banci, renyuanidid, riqiidid, banciidid) values (?, ?, ?, ?, ?, ?, ?)", "Li", "not_in", "@alldate@", "Day", "1", "@alldate@", "1")
        ' Each key is both a form name and the prefix of its main-window menu item. Each value
        ' names the table in that form's PaibanDataSet that must hold rows. Formsettings is
        ' checked through the banci table.
        Dim windows = New Dictionary(Of String, String) From {
            {"Formry", "jibenxinxi"}, {"Formry_zhuce", "jibenxinxi"}, {"Formtz", "taizhan"}, {"Formrenyuanzu", "renyuanzu"},
            {"Formbanci", "banci"}, {"Formbancizu", "bancizu"}, {"Formtime", "riqileixing"}, {"Formriqizu", "riqizu"},
            {"Formrule", "paichutiaojian"}, {"Formsettings", "banci"}, {"Formpaiban", "jibenxinxi"}}
        ' No menu item opens Formjiangebanci in this test. If it appears, the handler expects its
        ' banci table to hold exactly the one inserted row and then closes it.
        Ui.WhenShown(Of Formjiangebanci)(Sub(f)
                                             Assert.Equal(1, f.PaibanDataSet.banci.Rows.Count)
                                             f.Close()
                                         End Sub)
        Ui.Run(Sub()
                   Dim main = MyProject.Forms.Form1
                   main.Show()
                   For Each window In windows
                       ' Part finds the menu item by reflection over non-public instance
                       ' properties. For example, "Formtz" becomes FormtzToolStripMenuItem, and
                       ' the lookup fails if a form's menu item has a different name.
                       CType(Ui.Part(main, window.Key & "ToolStripMenuItem"), ToolStripMenuItem).PerformClick()
                       ' Application.OpenForms is searched by each form's Name, so the click must
                       ' leave a form with exactly the key's name open.
                       Dim f = Application.OpenForms(window.Key)
                       Assert.True(f IsNot Nothing AndAlso f.Visible, window.Key)
                       ' This only requires at least one row, not an exact count, since some
                       ' tables got one seeded row and others may load more.
                       Assert.True(CType(Ui.Part(f, "PaibanDataSet"), DataSet).Tables(window.Value).Rows.Count > 0, window.Key)
                   Next
                   MyProject.Forms.Formsettings.Button1.PerformClick()
               End Sub)
        ' Opening every window and clicking Formsettings' Button1 must not show any message box.
        Assert.Empty(Ui.Messages)
    End Sub
End Class

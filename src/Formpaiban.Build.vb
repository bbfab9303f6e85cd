' Assigns people to every shift on every date. One candidate zhibandibiao row is made per person,
' date and shift; the rules in bstiaojian then exclude or restrict those rows, and ranked SQL
' passes fill each shift's renshu from what remains. The report, lxbs, lxts and lxbsmap tables are
' emptied and rebuilt with one column per shift or map, and the database file is compacted in
' between. Per-person counters in jibenxinxi are reset first, then changed by each assignment and
' by an end-of-day statement; they rank candidates on later dates, so dates must be processed in
' order.
Imports System.Data.OleDb
Imports JRO

Partial Public Class Formpaiban
    Inherits System.Windows.Forms.Form

    '排出条件里的所有的"排班对象"和"排班时间"和"排班班次"必须都生效。
    '排出条件里的所有的"排班对象"和"排班时间"必须都生效。
    '排出条件里的所有的"排班时间"和"排班班次"必须都生效。
    '排出条件里的所有的"排班对象"和"排班班次"必须都生效。
    '排出条件里的所有的"排班对象"必须都生效。
    '排出条件里的所有的"排班时间"必须都生效。
    '排出条件里的所有的"排班班次"必须都生效。


    Private Sub sum()

        ' With no people there is nothing to generate, so the routine returns before showing the
        ' progress bar or deleting any rows.
        If Me.bsrenyuan.Count = 0 Then
            Exit Sub
        End If

        '以下，设置progressbar显示。
        Me.ProgressBar1.Visible = True


        '调用deleteQUERY，删除zhibandibiao-所有的数据
        Del1.DeleteQuery()


        Dim i As Integer
        Dim j As Integer
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer

        Dim bsreport As BindingSource
        Dim bscontrol As BindingSource
        Dim comm As OleDbCommand
        Dim cmBsorder As OleDbCommandBuilder
        Dim s As String
        Dim tiaojian1 As paibanDataSet.paichutiaojianRow
        Dim ad As OleDbDataAdapter
        Dim da As OleDbDataAdapter
        Dim dataset2 As DataSet
        Dim dataset3 As DataSet
        Dim drv1 As DataRowView
        Dim riqirow As paibanDataSet.riqileixingRow
        Dim drv2 As DataRowView
        Dim drv3 As DataRowView
        Dim drv4 As DataRowView
        Dim drv5 As DataRowView
        Dim banciroow As paibanDataSet.banciRow
        Dim rd As Random
        Dim dbl1 As Single
        Dim xiaoshu As Integer

        '加一个对时间的变量。

        Dim today As Date
        Dim dsdiff As System.TimeSpan
        Dim tommdiff As System.TimeSpan
        Dim dsd As Single
        Dim lxts As Long
        Dim maptbname As String
        Dim lxzb As Integer
        Dim lxzbmin As Integer
        Dim lxxx As Integer
        Dim bbid As Long()


        ' bbid holds every person's idid in bsrenyuan order, so the generation loop can add rows
        ' for all people without moving bsrenyuan. Index x - 1 belongs to the x-th person.
        ReDim bbid(bsrenyuan.Count - 1)
        bsrenyuan.MoveFirst()
        For j = 1 To bsrenyuan.Count
            drv1 = bsrenyuan.Current
            bbid(j - 1) = drv1.Row("idid")
            bsrenyuan.MoveNext()
        Next j

        ' dsdiff is exactly one day and is added at 986 to move the end of a shift that crosses
        ' midnight onto the next date. tommdiff is overwritten at 988 before it is read.
        dsdiff = CDate("1973-03-04") - CDate("1973-03-03")
        tommdiff = CDate("1973-03-04 00:01:00") - CDate("1973-03-04 00:00:00")
        lxts = -10

        Dim bb As String
        Dim txthour As System.TimeSpan
        Dim lthour As Single
        Dim tomiyue As System.TimeSpan
        Dim paiban As Integer

        Dim zuidazbs As Integer

        Dim zuixiaozbs As Integer

        Dim at As String
        Dim bt As String
        Dim ct As String
        Dim et As String
        Dim ft As String
        Dim gt As String
        Dim ht As String
        Dim it As String


        ' Candidate generation: every date × shift × person combination whose shift runs on that
        ' date gets one zhibandibiao row with shifouzhiban "2", the state the later passes select
        ' from. For example, 3 dates, 2 shifts running every day and 5 people give 30 rows.
        Me.bsriqi.MoveFirst()
        For i = 1 To Me.bsriqi.Count

            drv1 = Me.bsriqi.Current
            riqirow = drv1.Row
            Me.bsbanci.MoveFirst()
            For j = 1 To bsbanci.Count
                drv1 = Me.bsbanci.Current
                banciroow = drv1.Row
                Me.bsriqizu.MoveFirst()
                Try
                    ' Finds the riqizu row whose idid equals the shift's biaoti; its baohanriqi
                    ' lists the dates the shift runs. Any exception from the lookup is swallowed.
                    Me.bsriqizu.Position = Me.bsriqizu.Find("idid", banciroow.biaoti)
                    drv1 = Me.bsriqizu.Current
                Catch ex As Exception
                End Try


                ' A fenbu of "@alldate@" means the shift runs on every date, so the riqizu date
                ' list is not consulted.
                If banciroow.fenbu = "@alldate@" Then
                    For x = 1 To Me.bsrenyuan.Count
                        PaibanDataSet.zhibandibiao.AddzhibandibiaoRow(riqirow.riqi, banciroow.idid, bbid(x - 1), "2", "")
                        lxts -= 1
                        Application.DoEvents()
                    Next x
                    '这里是用all date判断
                Else
                    ' The date must appear literally inside baohanriqi, so both sides have to use
                    ' the same yyyy-MM-dd text form.
                    If drv1.Row("baohanriqi").Contains(Format(riqirow.riqi, "yyyy-MM-dd")) Then
                        Me.bsrenyuan.MoveFirst()
                        For x = 1 To Me.bsrenyuan.Count
                            PaibanDataSet.zhibandibiao.AddzhibandibiaoRow(riqirow.riqi, banciroow.idid, bbid(x - 1), "2", "")
                            lxts -= 1
                            Application.DoEvents()
                        Next x

                    End If
                    '符号合格，加入代码系列。
                End If
                Me.bsbanci.MoveNext()
            Next j
            Me.bsriqi.MoveNext()
        Next i

        Me.bs.EndEdit()
        ' The new rows are written to the database before the rule statements below run as SQL
        ' against the database. Without this Update those statements would find no rows. Fill then
        ' reloads the table with the values the database assigned.
        Me.ZhibandibiaoTableAdapter.Update(PaibanDataSet.zhibandibiao)
        Me.ZhibandibiaoTableAdapter.Fill(PaibanDataSet.zhibandibiao)
        Me.bstiaojian.MoveFirst()
        ' Each rule row turns into one SQL statement that changes shifouzhiban on matching
        ' zhibandibiao rows. The eight If blocks that follow test every combination of the person,
        ' date and shift dimensions. A dimension counts as "not selected" when its field holds the
        ' all-marker or its xuanding…zu flag is False, so exactly one block sets at to it for any
        ' rule.
        For i = 1 To Me.bstiaojian.Count
            drv1 = Me.bstiaojian.Current
            tiaojian1 = drv1.Row
            '先处理，不用选定人员组的条件；
            If (tiaojian1.renyuan = "@allemployee@" Or tiaojian1.xuandingrenyuanzu = False) And Not (tiaojian1.riqi = "@alldate@" Or tiaojian1.xuandingriqizu = False) And Not (tiaojian1.banci = "@allshift@" Or tiaojian1.xuandingbancizu = False) Then
                ' at is the FROM list, bt holds the joins, and ct to it are extra predicates. A
                ' predicate that is not needed is " 1 = 1 ", so the AND chain built at 329 stays
                ' valid.
                at = "select * from zhibandibiao,jibenxinxi,riqileixing,riqizu,banci,bancizu"
                bt = "   where zhibandibiao.xingmingidid = jibenxinxi.idid and zhibandibiao.banciidid = banci.idid and zhibandibiao.riqi = riqileixing.riqi "
                ct = "   1 = 1  "
                '这是对renyuan的选择

                '对于日期组和班次组的处理
                et = "   instr(bancizu.baohanbanci ,'@' &  banci.idid & '@')"
                ft = "   instr(riqizu.baohanriqi ,'@' &  format(riqileixing.riqi,'yyyy-MM-dd') & '@')"

                ' Without a person group, renyuanidid either holds the all-employees marker or one
                ' person's id. Stripping "@" leaves the bare numeric idid for the SQL comparison.
                If tiaojian1.renyuanidid = "@allemployee@" Then
                    gt = "   1 = 1  "
                Else

                    gt = "   jibenxinxi.idid = " + tiaojian1.renyuanidid.Replace("@", "")
                End If
                '以下两句完成最终目的.
                ht = "   riqizu.idid = " + tiaojian1.riqiidid.Replace("@", "")
                ' ht and it tie the rows to the rule's own riqizu and bancizu. Without them, any
                ' group that happens to contain the date or shift would match.
                it = "   bancizu.idid = " + tiaojian1.banciidid.Replace("@", "")

            End If

            '再处理，选定人员组，同时选定日期组和班次组的条件。

            If Not (tiaojian1.renyuan = "@allemployee@" Or tiaojian1.xuandingrenyuanzu = False) And Not (tiaojian1.riqi = "@alldate@" Or tiaojian1.xuandingriqizu = False) And Not (tiaojian1.banci = "@allshift@" Or tiaojian1.xuandingbancizu = False) Then
                ' All three groups are selected, so renyuanzu is joined too. A person matches only
                ' when the chosen group's baohanrenyuan contains their "@id@".
                at = "select * from zhibandibiao,jibenxinxi,renyuanzu,riqileixing,riqizu,banci,bancizu"
                bt = "   where zhibandibiao.xingmingidid = jibenxinxi.idid and zhibandibiao.banciidid = banci.idid and zhibandibiao.riqi = riqileixing.riqi "
                ct = "   instr(renyuanzu.baohanrenyuan , '@' & jibenxinxi.idid & '@')"
                et = "   instr(bancizu.baohanbanci ,'@' &  banci.idid & '@')"
                ft = "   instr(riqizu.baohanriqi ,'@' &  format(riqileixing.riqi,'yyyy-MM-dd') & '@')"
                gt = "   renyuanzu.idid = " + tiaojian1.renyuanidid.Replace("@", "")
                ht = "   riqizu.idid = " + tiaojian1.riqiidid.Replace("@", "")
                it = "   bancizu.idid = " + tiaojian1.banciidid.Replace("@", "")


            End If

            '第三种：不用选定人员组和日期组，只选定班次组
            If (tiaojian1.renyuan = "@allemployee@" Or tiaojian1.xuandingrenyuanzu = False) And (tiaojian1.riqi = "@alldate@" Or tiaojian1.xuandingriqizu = False) And Not (tiaojian1.banci = "@allshift@" Or tiaojian1.xuandingbancizu = False) Then
                ' Only the shift group is selected. The date filter is either none or the single
                ' date in riqi (see 207), and the person filter is one person or everyone.
                at = "select * from zhibandibiao,jibenxinxi,riqileixing,banci,bancizu"
                bt = "   where zhibandibiao.xingmingidid = jibenxinxi.idid and zhibandibiao.banciidid = banci.idid and zhibandibiao.riqi = riqileixing.riqi "
                ct = " 1 = 1 "
                et = "   instr(bancizu.baohanbanci ,'@' &  banci.idid & '@')"
                ft = " 1 = 1 "
                If tiaojian1.renyuanidid = "@allemployee@" Then
                    gt = "   1 = 1  "
                Else

                    gt = "   jibenxinxi.idid = " + tiaojian1.renyuanidid.Replace("@", "")
                End If
                If tiaojian1.riqi = "@alldate@" Then
                    ht = " 1 = 1 "
                Else

                    ' The date is wrapped in # so Jet reads it as a date literal.
                    ht = "   riqileixing.riqi = " + "#" + tiaojian1.riqi + "#  "
                End If

                it = "   bancizu.idid = " + tiaojian1.banciidid.Replace("@", "")

            End If
            '第四种，选定人员组和班次组，不用选定日期组
            If Not (tiaojian1.renyuan = "@allemployee@" Or tiaojian1.xuandingrenyuanzu = False) And (tiaojian1.riqi = "@alldate@" Or tiaojian1.xuandingriqizu = False) And Not (tiaojian1.banci = "@allshift@" Or tiaojian1.xuandingbancizu = False) Then
                ' Person group and shift group are selected. The date is the single date in riqi
                ' unless it holds the all-dates marker.
                at = "select * from zhibandibiao,jibenxinxi,renyuanzu,riqileixing,banci,bancizu"
                bt = "   where zhibandibiao.xingmingidid = jibenxinxi.idid and zhibandibiao.banciidid = banci.idid and zhibandibiao.riqi = riqileixing.riqi "
                ct = "   instr(renyuanzu.baohanrenyuan , '@' & jibenxinxi.idid & '@')"
                et = "   instr(bancizu.baohanbanci ,'@' &  banci.idid & '@')"
                ft = " 1 = 1 "
                gt = "   renyuanzu.idid = " + tiaojian1.renyuanidid.Replace("@", "")

                If tiaojian1.riqi = "@alldate@" Then
                    ht = " 1 = 1 "
                Else

                    ht = "   riqileixing.riqi = " + "#" + tiaojian1.riqi + "#  "
                End If

                it = "   bancizu.idid = " + tiaojian1.banciidid.Replace("@", "")
            End If

            '第五种：选定日期组，不用选定人员组和班次组
            If (tiaojian1.renyuan = "@allemployee@" Or tiaojian1.xuandingrenyuanzu = False) And Not (tiaojian1.riqi = "@alldate@" Or tiaojian1.xuandingriqizu = False) And (tiaojian1.banci = "@allshift@" Or tiaojian1.xuandingbancizu = False) Then
                ' Only the date group is selected. The shift filter is the single banci idid
                ' unless banci holds the all-shifts marker.
                at = "select * from zhibandibiao,jibenxinxi,riqileixing,riqizu,banci"
                bt = "   where zhibandibiao.xingmingidid = jibenxinxi.idid and zhibandibiao.banciidid = banci.idid and zhibandibiao.riqi = riqileixing.riqi "
                ct = " 1 = 1 "
                et = " 1 = 1 "
                '这样，是为了把一些条件永远生效。
                ft = "   instr(riqizu.baohanriqi ,'@' &  format(riqileixing.riqi,'yyyy-MM-dd') & '@')"
                If tiaojian1.renyuanidid = "@allemployee@" Then
                    gt = "   1 = 1  "
                Else

                    gt = "   jibenxinxi.idid = " + tiaojian1.renyuanidid.Replace("@", "")
                End If

                '以下两句完成最终目的.忽略tiaojian1.riqi，是因为引用riqizu了。
                ht = "   riqizu.idid = " + tiaojian1.riqiidid.Replace("@", "")
                If tiaojian1.banci = "@allshift@" Then
                    it = " 1 = 1 "
                Else

                    it = "   banci.idid = " + tiaojian1.banciidid.Replace("@", "")
                End If

            End If

            '第六种，选定人员组和日期组，不用选定班次组
            If Not (tiaojian1.renyuan = "@allemployee@" Or tiaojian1.xuandingrenyuanzu = False) And Not (tiaojian1.riqi = "@alldate@" Or tiaojian1.xuandingriqizu = False) And (tiaojian1.banci = "@allshift@" Or tiaojian1.xuandingbancizu = False) Then
                ' Person group and date group are selected. Shifts are filtered by one banci idid
                ' or not at all.
                at = "select * from zhibandibiao,jibenxinxi,renyuanzu,riqileixing,riqizu,banci"
                bt = "   where zhibandibiao.xingmingidid = jibenxinxi.idid and zhibandibiao.banciidid = banci.idid and zhibandibiao.riqi = riqileixing.riqi "
                ct = "   instr(renyuanzu.baohanrenyuan , '@' & jibenxinxi.idid & '@')"
                et = " 1 = 1 "
                '这样，是为了把一些条件永远生效。
                ft = "   instr(riqizu.baohanriqi ,'@' &  format(riqileixing.riqi,'yyyy-MM-dd') & '@')"
                gt = "   renyuanzu.idid= " + tiaojian1.renyuanidid.Replace("@", "")

                '以下两句完成最终目的.忽略tiaojian1.riqi，是因为引用riqizu了。
                ht = "   riqizu.idid = " + tiaojian1.riqiidid.Replace("@", "")
                If tiaojian1.banci = "@allshift@" Then
                    it = " 1 = 1 "
                Else

                    it = "   banci.idid = " + tiaojian1.banciidid.Replace("@", "")
                End If
            End If

            '第七种：人员组、日期组、班次组都不选定。
            If (tiaojian1.renyuan = "@allemployee@" Or tiaojian1.xuandingrenyuanzu = False) And (tiaojian1.riqi = "@alldate@" Or tiaojian1.xuandingriqizu = False) And (tiaojian1.banci = "@allshift@" Or tiaojian1.xuandingbancizu = False) Then
                ' No group is selected. Each dimension is either unrestricted or limited to one
                ' person, one date or one shift, so a rule full of markers matches every
                ' zhibandibiao row.
                at = "select * from zhibandibiao,jibenxinxi,riqileixing,banci"
                bt = "   where zhibandibiao.xingmingidid = jibenxinxi.idid and zhibandibiao.banciidid = banci.idid and zhibandibiao.riqi = riqileixing.riqi "
                ct = " 1 = 1 "
                '这样，是为了把一些条件永远生效。
                et = " 1 = 1 "
                ft = " 1 = 1 "

                If tiaojian1.renyuanidid = "@allemployee@" Then
                    gt = "   1 = 1  "
                Else
                    gt = "   jibenxinxi.idid = " + tiaojian1.renyuanidid.Replace("@", "")
                End If
                If tiaojian1.riqi = "@alldate@" Then
                    ht = " 1 = 1 "
                Else

                    ht = "   riqileixing.riqi = " + "#" + tiaojian1.riqi + "#  "
                End If
                If tiaojian1.banci = "@allshift@" Then
                    it = " 1 = 1 "
                Else
                    it = "   banci.idid = " + tiaojian1.banciidid.Replace("@", "")
                End If

            End If
            '第八种：选定人员组，不用选定日期组和班次组。
            If Not (tiaojian1.renyuan = "@allemployee@" Or tiaojian1.xuandingrenyuanzu = False) And (tiaojian1.riqi = "@alldate@" Or tiaojian1.xuandingriqizu = False) And (tiaojian1.banci = "@allshift@" Or tiaojian1.xuandingbancizu = False) Then
                ' Only the person group is selected. Date and shift are each a single value or
                ' unrestricted.
                at = "select * from zhibandibiao,jibenxinxi,renyuanzu,riqileixing,banci"
                bt = "   where zhibandibiao.xingmingidid = jibenxinxi.idid and zhibandibiao.banciidid = banci.idid and zhibandibiao.riqi = riqileixing.riqi "
                ct = "   instr(renyuanzu.baohanrenyuan , '@' & jibenxinxi.idid & '@')"
                '这样，是为了把一些条件永远生效。
                et = " 1 = 1 "
                ft = " 1 = 1 "
                gt = "   renyuanzu.idid = " + tiaojian1.renyuanidid.Replace("@", "")

                If tiaojian1.riqi = "@alldate@" Then
                    ht = " 1 = 1 "
                Else

                    ht = "   riqileixing.riqi = " + "#" + tiaojian1.riqi + "#  "
                End If
                If tiaojian1.banci = "@allshift@" Then
                    it = " 1 = 1 "
                Else
                    it = "   banci.idid = " + tiaojian1.banciidid.Replace("@", "")
                End If
            End If
            '这个算法都排完了。以下是相应的修改数据库的语句：

            s = at + bt & "  and   " & ct & "  and   " & et & "  and   " & ft & "  and   " & gt & "  and   " & ht & "  and   " & it
            dataadapter1.SelectCommand.CommandText = s
            dataadapter1.SelectCommand.Connection = con
            '转化为，设置shifouzhiban = 0;的语句 

            dataadapter1.UpdateCommand.CommandText = s.Replace("select * from", "update ")
            dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("where", " SET zhibandibiao.shifouzhiban = '0' where ")
            dataadapter1.UpdateCommand.Connection = con

            ' A "not_in" rule sets every matched row to '0', which removes those person/date/shift
            ' combinations from all later selection.
            If tiaojian1.paizai = "not_in" Then

                con.Open()
                dataadapter1.UpdateCommand.ExecuteNonQuery()
                con.Close()
            Else
                '第一个语法:也可以只是用update.
                dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("SET zhibandibiao.shifouzhiban = '0'", "SET zhibandibiao.shifouzhiban = '4'")
                dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("where", "where zhibandibiao.shifouzhiban <> '0'and ")
                con.Open()
                dataadapter1.UpdateCommand.ExecuteNonQuery()
                con.Close()
                '  对于两种情况，进行处理.一种，选定renyuanzu，另外一种，选定person
                If tiaojian1.xuandingrenyuanzu = False And tiaojian1.renyuanidid <> "@allemployee@" Then
                    ' Without a selected person group, the rule's scope is the single person in
                    ' renyuanidid, unless it holds the all-employees marker.
                    s = "update zhibandibiao,jibenxinxi where zhibandibiao.xingmingidid = jibenxinxi.idid and jibenxinxi.idid = " + tiaojian1.renyuanidid.Replace("@", "")
                Else

                    ' When the rule names a person group, the scope is every member whose id
                    ' appears as "@id@" in that group's baohanrenyuan.
                    If tiaojian1.renyuan = "@allemployee@" Then
                        s = "update zhibandibiao,jibenxinxi where zhibandibiao.xingmingidid = jibenxinxi.idid"
                    Else
                        s = "update zhibandibiao,jibenxinxi,renyuanzu where zhibandibiao.xingmingidid = jibenxinxi.idid and instr(renyuanzu.baohanrenyuan , '@' & jibenxinxi.idid & '@') and renyuanzu.idid = " + tiaojian1.renyuanidid.Replace("@", "")
                    End If
                End If
                ' Inside the scope, any row not marked '4' is excluded. Example: a rule keeping
                ' person 7 on shift 2 turns person 7's shift-2 rows into '4' then '2', and all his
                ' other rows into '0'.
                at = s + " and  zhibandibiao.shifouzhiban <> '4'"
                bt = at.Replace("where", "set zhibandibiao.shifouzhiban = '0' where ")
                dataadapter1.UpdateCommand.CommandText = bt
                con.Open()
                dataadapter1.UpdateCommand.ExecuteNonQuery()
                con.Close()
                '再处理shifouzhiban = 4；写入zhicheng = ‘ok‘;shifouzhiban改为2.
                at = s + " and  zhibandibiao.shifouzhiban = '4'"
                ' Matched rows become candidates again, and their people get zhicheng = 'ok'.
                bt = at.Replace("where", "set zhibandibiao.shifouzhiban = '2', jibenxinxi.zhicheng = 'ok' where ")
                dataadapter1.UpdateCommand.CommandText = bt
                con.Open()
                dataadapter1.UpdateCommand.ExecuteNonQuery()
                con.Close()
            End If
            Me.bstiaojian.MoveNext()
            Application.DoEvents()
        Next i

        '以下，对于person的处理已经完成.
        comm = New OleDbCommand

        Dim creatp As JetEngine
        ' The JetEngine object is used only for CompactDatabase below.
        creatp = New JetEngineClass
        rd = New Random
        Dim temp As Integer

        Dim mapped As Boolean
        Dim usemap As Boolean

        Dim uni As Integer
        Dim shijian(,) As Integer
        Dim shijianmap(,) As Integer
        Dim renyuanzu() As Integer
        Dim texingzu() As Integer
        ' Sized as shifts × people and maps × people, filled from lxbs and lxbsmap and read by
        ' position in the summary below.
        ReDim shijian(bsbanci.Count - 1, bsrenyuan.Count - 1)
        ReDim shijianmap(bsmap.Count - 1, bsrenyuan.Count - 1)
        ReDim renyuanzu(bsrenyuan.Count - 1)
        ReDim texingzu(bsrenyuan.Count - 1)

        Dim zyy As String
        Dim w As String
        Dim wc As String
        Dim x2 As String
        Dim y2 As String

        Dim shuchu As String

        mapped = False
        shuchu = ""

        dataset2 = New DataSet


        '以下开始清空report.

        dataadapter2.InsertCommand = Nothing
        dataadapter2.UpdateCommand = Nothing
        dataadapter2.DeleteCommand = Nothing
        cmBsorder = New OleDbCommandBuilder(dataadapter2)
        ' The report's current schema is read so its extra columns can be dropped.
        dataadapter2.Fill(dataset2, "report")
        y = dataset2.Tables("report").Columns.Count
        Dim clname2 As String


        ' Drops the columns at zero-based positions 2 to y - 1 and keeps the first two. Names come
        ' from the already-filled DataTable, so dropping in the database does not shift the
        ' indexes. For y = 5, positions 2, 3 and 4 are dropped.
        For i = 1 To y - 2
            clname2 = dataset2.Tables("report").Columns.Item(i + 1).ColumnName

            comm.Connection = con
            comm.CommandType = CommandType.Text
            comm.CommandText = "Alter   Table   report   drop   " & clname2
            con.Open()
            comm.ExecuteNonQuery()
            con.Close()
            Application.DoEvents()
        Next i


        comm.Connection = con
        comm.CommandType = CommandType.Text
        comm.CommandText = "delete * from report  "
        con.Open()
        comm.ExecuteNonQuery()
        con.Close()
        '以上删除了report里边所有的信息。

        '压缩数据库

        If My.Computer.FileSystem.FileExists(Application.StartupPath + "\temp.mdb") Then
            My.Computer.FileSystem.DeleteFile(Application.StartupPath + "\temp.mdb", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        End If

        creatp.CompactDatabase(con.ConnectionString, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\temp.mdb")
        My.Computer.FileSystem.DeleteFile(Application.StartupPath + "\paiban.mdb", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        My.Computer.FileSystem.MoveFile(Application.StartupPath + "\temp.mdb", Application.StartupPath + "\paiban.mdb")

        comm.Connection = con
        comm.CommandType = CommandType.Text


        Me.bsmap.MoveFirst()
        bb = ""
        ' Adds one ntext column named coltemp plus the map idid for each bsmap row, and then a
        ' rest column. Names of assigned and resting people are appended to these at 1323 and
        ' 1348.
        For i = 1 To Me.bsmap.Count
            drv1 = Me.bsmap.Current
            w = "coltemp" & drv1.Row("idid")
            comm.CommandText = "Alter   Table   report   Add   " & w & "  ntext"
            con.Open()
            comm.ExecuteNonQuery()
            con.Close()
            Me.bsmap.MoveNext()
            Application.DoEvents()
        Next i
        comm.CommandText = "Alter   Table   report   Add   rest  ntext"
        con.Open()
        comm.ExecuteNonQuery()
        con.Close()


        ' The report is refilled with its new schema. bsreport receives one new row per date and
        ' is saved at 1372.
        dataset2 = New DataSet
        bsreport = New BindingSource

        dataadapter2.InsertCommand = Nothing
        dataadapter2.UpdateCommand = Nothing
        dataadapter2.DeleteCommand = Nothing

        cmBsorder = New OleDbCommandBuilder(dataadapter2)

        dataadapter2.Fill(dataset2, "report")


        bsreport.DataSource = dataset2
        bsreport.DataMember = "report"


        ' ad reads the structure of lxbs, lxts and lxbsmap so they can be trimmed the same way as
        ' report. It is reused at 1425 for the summary.
        ad = New OleDbDataAdapter
        ad.SelectCommand = New OleDbCommand
        ad.SelectCommand.CommandType = CommandType.Text
        ad.SelectCommand.Connection = con
        ad.SelectCommand.CommandText = "select * from lxbs"
        ad.InsertCommand = Nothing
        ad.UpdateCommand = Nothing
        ad.DeleteCommand = Nothing

        cmBsorder = New OleDbCommandBuilder(ad)

        ad.Fill(dataset2, "lxbs")


        y = dataset2.Tables("lxbs").Columns.Count
        ' Same trimming as the report: the first two columns stay and all rows are deleted.
        For i = 1 To y - 2
            clname2 = dataset2.Tables("lxbs").Columns.Item(i + 1).ColumnName

            comm.Connection = con
            comm.CommandType = CommandType.Text
            comm.CommandText = "Alter   Table   lxbs   drop   " & clname2
            con.Open()
            comm.ExecuteNonQuery()
            con.Close()
            Application.DoEvents()
        Next i


        comm.Connection = con
        comm.CommandType = CommandType.Text
        comm.CommandText = "delete * from lxbs  "
        con.Open()
        comm.ExecuteNonQuery()
        con.Close()

        ad.SelectCommand = New OleDbCommand
        ad.SelectCommand.CommandType = CommandType.Text
        ad.SelectCommand.Connection = con
        ad.SelectCommand.CommandText = "select * from lxts"
        ad.InsertCommand = Nothing
        ad.UpdateCommand = Nothing
        ad.DeleteCommand = Nothing

        cmBsorder = New OleDbCommandBuilder(ad)

        ad.Fill(dataset2, "lxts")


        y = dataset2.Tables("lxts").Columns.Count
        For i = 1 To y - 2
            clname2 = dataset2.Tables("lxts").Columns.Item(i + 1).ColumnName

            comm.Connection = con
            comm.CommandType = CommandType.Text
            comm.CommandText = "Alter   Table   lxts   drop   " & clname2
            con.Open()
            comm.ExecuteNonQuery()
            con.Close()
            Application.DoEvents()
        Next i


        comm.Connection = con
        comm.CommandType = CommandType.Text
        comm.CommandText = "delete * from lxts  "
        con.Open()
        comm.ExecuteNonQuery()
        con.Close()


        ad.SelectCommand = New OleDbCommand
        ad.SelectCommand.CommandType = CommandType.Text
        ad.SelectCommand.CommandText = "select * from lxbsmap"
        ad.SelectCommand.Connection = con
        ad.InsertCommand = Nothing
        ad.UpdateCommand = Nothing
        ad.DeleteCommand = Nothing

        cmBsorder = New OleDbCommandBuilder(ad)


        ad.Fill(dataset2, "lxbsmap")


        y = dataset2.Tables("lxbsmap").Columns.Count
        zyy = ""
        For i = 1 To y - 2
            clname2 = dataset2.Tables("lxbsmap").Columns.Item(i + 1).ColumnName

            comm.Connection = con
            comm.CommandType = CommandType.Text
            comm.CommandText = "Alter   Table   lxbsmap   drop   " & clname2
            con.Open()
            comm.ExecuteNonQuery()
            con.Close()
            Application.DoEvents()
        Next i


        comm.Connection = con
        comm.CommandType = CommandType.Text
        comm.CommandText = "delete * from lxbsmap  "
        con.Open()
        comm.ExecuteNonQuery()
        con.Close()

        If My.Computer.FileSystem.FileExists(Application.StartupPath + "\temp.mdb") Then
            My.Computer.FileSystem.DeleteFile(Application.StartupPath + "\temp.mdb", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        End If

        ' A second compaction after all the drops and deletes, before the new columns are added.
        creatp.CompactDatabase(con.ConnectionString, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\temp.mdb")
        My.Computer.FileSystem.DeleteFile(Application.StartupPath + "\paiban.mdb", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        My.Computer.FileSystem.MoveFile(Application.StartupPath + "\temp.mdb", Application.StartupPath + "\paiban.mdb")


        Me.bsbanci.MoveFirst()

        ' lxbs gets one integer column col plus the shift idid per shift. It counts how often each
        ' person took that shift, +1 per assignment.
        For i = 1 To Me.bsbanci.Count
            drv1 = Me.bsbanci.Current
            comm.CommandText = "Alter   Table   lxbs   Add   col" & drv1.Row("idid") & " integer default 0"
            con.Open()
            comm.ExecuteNonQuery()
            con.Close()
            Me.bsbanci.MoveNext()
            Application.DoEvents()
        Next i

        Me.bsbanci.MoveFirst()

        ' lxts gets the same columns. Each assignment writes paiban into it, so it holds the
        ' sequence number of the person's latest turn on that shift.
        For i = 1 To Me.bsbanci.Count
            drv1 = Me.bsbanci.Current
            comm.CommandText = "Alter   Table   lxts   Add   col" & drv1.Row("idid") & " integer default 0"
            con.Open()
            comm.ExecuteNonQuery()
            con.Close()
            Me.bsbanci.MoveNext()
            Application.DoEvents()
        Next i

        Me.bsmap.MoveFirst()
        ' lxbsmap gets colmap plus the map idid per map. It counts assignments per map, +1 for any
        ' shift that uses that map.
        For i = 1 To Me.bsmap.Count
            drv1 = Me.bsmap.Current
            comm.CommandText = "Alter   Table   lxbsmap   Add   colmap" & drv1.Row("idid") & " integer default 0"
            con.Open()
            comm.ExecuteNonQuery()
            con.Close()
            Me.bsmap.MoveNext()
            Application.DoEvents()
        Next i

        '以上，创建

        '以下代码是为了填充lxbs数据表。
        'lxbs代表轮休表。

        '以下是新的轮休表的设计方法。
        s = "select * from lxbs"
        con.Open()

        Me.dataadapter1.SelectCommand.CommandText = s

        Me.dataadapter1.SelectCommand.Connection = Me.con
        dataadapter1.InsertCommand = Nothing
        dataadapter1.UpdateCommand = Nothing
        dataadapter1.DeleteCommand = Nothing

        cmBsorder = New OleDbCommandBuilder(dataadapter1)

        ' DataSettemp is emptied and refilled under the table name "123", so bstemp binds to the
        ' lxbs rows alone.
        Me.DataSettemp.Tables.Clear()
        dataadapter1.Fill(Me.DataSettemp, "123")

        bstemp = New BindingSource
        bstemp.DataSource = DataSettemp
        bstemp.DataMember = "123"
        Me.con.Close()
        '这样之后，bstemp绑定到了lxbs结构。
        '以下，通过bstemp写入信息。
        Me.bsrenyuan.MoveFirst()

        For i = 1 To Me.bsrenyuan.Count

            ' AddNew creates a row and MoveLast makes it current. Only renmingidid is set, one row
            ' per person, inserted in bsrenyuan order.
            Me.bstemp.AddNew()
            Me.bstemp.MoveLast()
            drv1 = Me.bsrenyuan.Current
            drv2 = Me.bstemp.Current
            drv2.Row.Item("renmingidid") = drv1.Row.Item("idid")
            '使用bstemp添加信息，这样，就可以用DataSettemp来添加信息。
            'DataSettemp已经绑定到了轮休表（lxbs).,
            Application.DoEvents()
            Me.bsrenyuan.MoveNext()
        Next i
        Me.bstemp.EndEdit()
        Me.dataadapter1.Update(Me.DataSettemp, "123")

        ' Builds the SET list with no trailing comma; shifts 1 and 3 give "col1 = 0, col3 = 0 ".
        zyy = ""
        Me.bsbanci.MoveFirst()
        For i = 1 To Me.bsbanci.Count
            drv2 = Me.bsbanci.Current
            If i = Me.bsbanci.Count Then
                zyy = zyy + "col" & drv2.Row("idid") & " = 0 "
            Else
                zyy = zyy + "col" & drv2.Row("idid") & " = 0, "
            End If
            Me.bsbanci.MoveNext()
        Next i
        ' A new UpdateCommand is needed because the command was set to Nothing before the command
        ' builder was created.
        Me.dataadapter1.UpdateCommand = New OleDbCommand
        Me.dataadapter1.UpdateCommand.CommandType = CommandType.Text
        Me.dataadapter1.UpdateCommand.Connection = Me.con
        Me.dataadapter1.UpdateCommand.CommandText = "update lxbs set " + zyy
        Me.con.Open()
        Me.dataadapter1.UpdateCommand.ExecuteNonQuery()
        Me.con.Close()

        '再来一遍 处理lxts表。

        s = "select * from lxts"
        con.Open()
        Me.dataadapter1.SelectCommand.CommandText = s

        Me.dataadapter1.SelectCommand.Connection = Me.con
        dataadapter1.InsertCommand = Nothing
        dataadapter1.UpdateCommand = Nothing
        dataadapter1.DeleteCommand = Nothing

        cmBsorder = New OleDbCommandBuilder(dataadapter1)

        Me.DataSettemp.Tables.Clear()
        dataadapter1.Fill(Me.DataSettemp, "123")

        bstemp = New BindingSource
        bstemp.DataSource = DataSettemp
        bstemp.DataMember = "123"
        Me.con.Close()
        '这样之后，bstemp绑定到了lxts结构。
        '以下，通过bstemp写入信息。
        Me.bsrenyuan.MoveFirst()

        For i = 1 To Me.bsrenyuan.Count
            Me.bstemp.AddNew()
            Me.bstemp.MoveLast()
            drv1 = Me.bsrenyuan.Current
            drv2 = Me.bstemp.Current
            drv2.Row.Item("renmingidid") = drv1.Row.Item("idid")
            Application.DoEvents()
            Me.bsrenyuan.MoveNext()
        Next i
        Me.bstemp.EndEdit()
        Me.dataadapter1.Update(Me.DataSettemp, "123")
        zyy = ""
        Me.bsbanci.MoveFirst()
        For i = 1 To Me.bsbanci.Count
            drv2 = Me.bsbanci.Current
            If i = Me.bsbanci.Count Then
                zyy = zyy + "col" & drv2.Row("idid") & " = 0 "
            Else
                zyy = zyy + "col" & drv2.Row("idid") & " = 0, "
            End If
            Me.bsbanci.MoveNext()
        Next i
        Me.dataadapter1.UpdateCommand = New OleDbCommand
        Me.dataadapter1.UpdateCommand.CommandType = CommandType.Text
        Me.dataadapter1.UpdateCommand.Connection = Me.con
        ' Same zeroing for the new lxts rows.
        Me.dataadapter1.UpdateCommand.CommandText = "update lxts set " + zyy

        Me.con.Open()
        Me.dataadapter1.UpdateCommand.ExecuteNonQuery()
        Me.con.Close()

        '再来一遍 处理lxbsmap表。
        s = "select * from lxbsmap"
        con.Open()
        Me.dataadapter1.SelectCommand.CommandText = s

        Me.dataadapter1.SelectCommand.Connection = Me.con
        dataadapter1.InsertCommand = Nothing
        dataadapter1.UpdateCommand = Nothing
        dataadapter1.DeleteCommand = Nothing

        cmBsorder = New OleDbCommandBuilder(dataadapter1)

        Me.DataSettemp.Tables.Clear()
        dataadapter1.Fill(Me.DataSettemp, "123")

        bstemp = New BindingSource
        bstemp.DataSource = DataSettemp
        bstemp.DataMember = "123"
        Me.con.Close()
        '这样之后，bstemp绑定到了lxbsmap结构。
        '以下，通过bstemp写入信息。
        Me.bsrenyuan.MoveFirst()

        For i = 1 To Me.bsrenyuan.Count
            Me.bstemp.AddNew()
            Me.bstemp.MoveLast()
            drv1 = Me.bsrenyuan.Current
            drv2 = Me.bstemp.Current
            drv2.Row.Item("renmingidid") = drv1.Row.Item("idid")
            Application.DoEvents()
            Me.bsrenyuan.MoveNext()
        Next i
        Me.bstemp.EndEdit()
        Me.dataadapter1.Update(Me.DataSettemp, "123")
        zyy = ""
        Me.bsmap.MoveFirst()
        For i = 1 To Me.bsmap.Count
            drv2 = Me.bsmap.Current
            If i = Me.bsmap.Count Then
                ' Same SET list for lxbsmap, using the colmap prefix and the bsmap ids.
                zyy = zyy + "colmap" & drv2.Row("idid") & " = 0 "
            Else
                zyy = zyy + "colmap" & drv2.Row("idid") & " = 0, "
            End If
            Me.bsmap.MoveNext()
        Next i
        Me.dataadapter1.UpdateCommand = New OleDbCommand
        Me.dataadapter1.UpdateCommand.CommandType = CommandType.Text
        Me.dataadapter1.UpdateCommand.Connection = Me.con
        Me.dataadapter1.UpdateCommand.CommandText = "update lxbsmap set " + zyy
        Me.con.Open()
        ' A failure zeroing the map columns is reported as a shift-mapping problem. The connection
        ' is closed, the progress bar hidden and the whole run abandoned.
        Try

            Me.dataadapter1.UpdateCommand.ExecuteNonQuery()

        Catch ex As Exception
            Me.con.Close()
            Me.ProgressBar1.Visible = False

            MsgBox("Shift_mapping setting error,please check.")

            Exit Sub

        End Try
        Me.con.Close()


        '以下，排出到zhibandibiao.暂时只以人员为依据。


        paiban = 0

        '初始化所有人员。
        Me.bsrenyuan.MoveFirst()
        For i = 1 To Me.bsrenyuan.Count

            drv1 = Me.bsrenyuan.Current
            ' Resets every person's counters. qianyibanxuhao -100 sorts ahead of any real sequence
            ' number, because paiban starts at 1. zuijinzhibanshijian is set to a fixed past date
            ' that never equals a scheduled date. jiatingzhuzhi 0 passes the rest-gap test for any
            ' shift starting after the reference moment used at 976.
            drv1.Row("qianyibanxuhao") = -100
            drv1.Row("zhibancishu") = 0
            drv1.Row("worktime") = 0
            drv1.Row("zuijinzhibanshijian") = CDate("1973-3-4 00:00:00")
            drv1.Row("banshukongjian") = 0
            drv1.Row("lianxutianshu") = 0
            drv1.Row("julixiangliang") = 0
            drv1.Row("sex") = 0
            drv1.Row("age") = 0
            drv1.Row("zhicheng") = ""
            drv1.Row("suoshutaizhan") = ""
            drv1.Row("zuijinbanciid") = -100
            drv1.Row("jiatingzhuzhi") = 0
            drv1.Row("lxzb1") = 0
            drv1.Row("lxxx1") = 0
            drv1.Row("zbid") = ""
            drv1.Row("zbcs") = 0

            drv1.Row("julixiangliang") = 0
            '全部清零。
            Me.bsrenyuan.MoveNext()
            Application.DoEvents()
        Next i


        Me.bsrenyuan.EndEdit()
        ' The reset values must reach the database, because every later ranking query reads
        ' jibenxinxi through SQL.
        Me.JibenxinxiTableAdapter.Update(PaibanDataSet.jibenxinxi)


        Dim ss As String
        Me.bsriqi.MoveFirst()
        For i = 1 To Me.bsriqi.Count
            drv1 = Me.bsriqi.Current
            riqirow = drv1.Row
            ' One report row per date; drv5 stays pointed at it while every shift of that date
            ' appends names.
            ss = Format(riqirow.riqi, "yyyy-MM-dd dddd")
            bsreport.AddNew()
            bsreport.MoveLast()

            drv5 = bsreport.Current
            ' The riqigeshi setting chooses the text written into the riqi column: date with
            ' weekday, date only, or weekday only.
            If My.Settings.riqigeshi = "dateandweekday" Then
                drv5.Row("riqi") = Format(riqirow.riqi, "yyyy-MM-dd dddd")
            ElseIf My.Settings.riqigeshi = "onlydate" Then
                drv5.Row("riqi") = Format(riqirow.riqi, "yyyy-MM-dd")
            Else
                drv5.Row("riqi") = Format(riqirow.riqi, "dddd")
            End If

            '以下开始循环，按照人员列表依次判断是否符合排出条件。

            Me.bsbanci.MoveFirst()

            For j = 1 To Me.bsbanci.Count

                drv1 = Me.bsbanci.Current
                z = drv1.Row("bancijibie")
                banciroow = drv1.Row
                ' paiban rises once per date/shift pair across the whole run. It is stored into
                ' qianyibanxuhao and lxts, so smaller values mean an earlier assignment.
                paiban += 1

                ' The shift's map row is found by name through bancimapname. drv4 supplies the
                ' block limits, yiju2 and the colmap column.
                Me.bsmap.Position = Me.bsmap.Find("name", drv1.Row("bancimapname"))

                drv4 = Me.bsmap.Current


                ' maptbname names the block that consecutive assignments count toward, and it is
                ' stored into zbid. It is the map when mapping is on and the map defines at least
                ' one of tbzx or tbzd; otherwise it is the shift itself.
                If My.Settings.yingshe <> "yes" Then
                    mapped = False
                    maptbname = "banci" + CStr(banciroow.idid)

                Else
                    If drv4.Row("tbzx") = "no_definition" And drv4.Row("tbzd") = "no_definition" Then
                        mapped = False
                        maptbname = "banci" + CStr(banciroow.idid)
                    Else
                        mapped = True
                        maptbname = "map" & drv4.Row("idid")
                    End If
                End If
                ' usemap (yiju2) decides whether the assignment order uses the per-map count in
                ' lxbsmap or the per-shift count in lxbs (see 1112).
                If My.Settings.yingshe = "yes" Then
                    usemap = drv4.Row("yiju2")
                Else

                    usemap = False
                End If
                ' "no_definition" becomes a sentinel: -1 for a missing minimum, 10000 for a
                ' missing maximum. 1078 tests exactly these values to skip the limit passes. Val
                ' reads any other text as a number.
                If banciroow.lxzbmin = "no_definition" Then
                    lxzbmin = -1
                Else
                    lxzbmin = Val(banciroow.lxzbmin)
                End If

                If banciroow.lxzb = "no_definition" Then
                    lxzb = 10000
                Else
                    lxzb = Val(banciroow.lxzb)
                End If
                If banciroow.lxxx = "no_definition" Then
                    lxxx = -1
                Else
                    lxxx = Val(banciroow.lxxx)
                End If
                ' The block size limits come from the map's tbzx/tbzd when mapped, otherwise from
                ' the shift's abmin/abmax.
                If mapped = True Then
                    If drv4.Row("tbzx") = "no_definition" Then
                        zuixiaozbs = -1
                    Else

                        zuixiaozbs = Val(drv4.Row("tbzx"))
                    End If
                    If drv4.Row("tbzd") = "no_definition" Then
                        zuidazbs = 10000
                    Else
                        zuidazbs = Val(drv4.Row("tbzd"))
                    End If
                Else
                    If banciroow.abmin = "no_definition" Then
                        zuixiaozbs = -1
                    Else
                        zuixiaozbs = Val(banciroow.abmin)
                    End If
                    If banciroow.abmax = "no_definition" Then
                        zuidazbs = 10000
                    Else
                        zuidazbs = Val(banciroow.abmax)
                    End If
                End If
                ' 每一个班次的上班时间、下班时间、轮休天数都不一样。
                If banciroow.ciri = False Then
                    txthour = CDate(banciroow.zhongzhishijian) - CDate(banciroow.qishishijian)
                    dbl1 = txthour.TotalHours
                    dbl1 = dbl1 - banciroow.qianju
                Else
                    txthour = CDate(banciroow.zhongzhishijian) - CDate(banciroow.qishishijian)
                    dbl1 = txthour.TotalHours + 24
                    dbl1 = dbl1 - banciroow.qianju
                End If


                ' lthour counts the hours from a fixed reference moment to this shift's start. dsd
                ' counts the hours to its end, plus houju. Each assignment stores dsd in
                ' jiatingzhuzhi, and candidates must have jiatingzhuzhi <= lthour. If the last
                ' shift ended at hour 90 with houju 12, jiatingzhuzhi is 102, so a shift starting
                ' at hour 100 skips that person.
                tomiyue = CDate(Format(riqirow.riqi, "yyyy-MM-dd") + " " + banciroow.qishishijian) - CDate("2006-09-12 00:00:00")
                lthour = tomiyue.TotalHours
                '如果对于banciroow，是ciri = true，那么，就加一天的组合日期。

                If banciroow.ciri = False Then
                    today = CDate(Format(riqirow.riqi, "yyyy-MM-dd") + " " + banciroow.zhongzhishijian)

                End If

                If (banciroow.ciri = True) Then
                    today = CDate(Format(riqirow.riqi + dsdiff, "yyyy-MM-dd") + " " + banciroow.zhongzhishijian)
                End If
                tommdiff = (today - CDate("2006-09-12 00:00:00"))
                dsd = tommdiff.TotalHours + banciroow.houju


                ' Checks whether this shift has any candidate rows on this date, in any state. If
                ' it has none, the date/shift pair skips straight to the report step.
                s = "select * from zhibandibiao where zhibandibiao.riqi = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# and zhibandibiao.banciidid = " + CStr(banciroow.idid)
                con.Open()
                '以下是对数据表的操作.
                Me.dataadapter1.SelectCommand.CommandText = s
                dataadapter1.SelectCommand.Connection = Me.con
                Me.dataadapter1.TableMappings.Clear()
                Me.dataadapter1.TableMappings.Add("table", "123")
                Me.DataSettemp.Tables.Clear()
                dataadapter1.Fill(Me.DataSettemp, "table")

                bstemp = New BindingSource
                bstemp.DataSource = DataSettemp
                bstemp.DataMember = "123"
                Me.con.Close()
                drv1 = Me.bstemp.Current

                Application.DoEvents()
                If (bstemp.Count > 0) Then
                    ' paiban_point picks the ORDER BY used to rank candidates. Every version keeps
                    ' the same filters: rest gap, this date, this shift and shifouzhiban '2'.
                    If My.Settings.paiban_point = "distance" Then

                        s = "select * from zhibandibiao,jibenxinxi where zhibandibiao.xingmingidid = jibenxinxi.idid and jibenxinxi.jiatingzhuzhi<= " + CStr(lthour) + " and zhibandibiao.riqi = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# and zhibandibiao.banciidid =  " + CStr(banciroow.idid) + " and zhibandibiao.shifouzhiban = '2' order by jibenxinxi.qianyibanxuhao, jibenxinxi.worktime,jibenxinxi.zhibancishu,jibenxinxi.julixiangliang,jibenxinxi.sex desc"

                    ElseIf My.Settings.paiban_point = "worktime" Then

                        s = "select * from zhibandibiao,jibenxinxi where zhibandibiao.xingmingidid = jibenxinxi.idid and jibenxinxi.jiatingzhuzhi<= " + CStr(lthour) + " and zhibandibiao.riqi = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# and zhibandibiao.banciidid =  " + CStr(banciroow.idid) + " and zhibandibiao.shifouzhiban = '2' order by jibenxinxi.worktime,jibenxinxi.qianyibanxuhao, jibenxinxi.zhibancishu,jibenxinxi.julixiangliang,jibenxinxi.sex desc"

                    ElseIf My.Settings.paiban_point = "times" Then

                        s = "select * from zhibandibiao,jibenxinxi where zhibandibiao.xingmingidid = jibenxinxi.idid and jibenxinxi.jiatingzhuzhi<= " + CStr(lthour) + " and zhibandibiao.riqi = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# and zhibandibiao.banciidid =  " + CStr(banciroow.idid) + " and zhibandibiao.shifouzhiban = '2' order by jibenxinxi.zhibancishu,jibenxinxi.qianyibanxuhao, jibenxinxi.worktime,jibenxinxi.julixiangliang,jibenxinxi.sex desc"
                    ElseIf My.Settings.paiban_point = "every_shift_times" Then

                        s = "select * from zhibandibiao,jibenxinxi where zhibandibiao.xingmingidid = jibenxinxi.idid  and jibenxinxi.jiatingzhuzhi<= " + CStr(lthour) + " and zhibandibiao.riqi = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# and  zhibandibiao.banciidid =  " + CStr(banciroow.idid) + " and zhibandibiao.shifouzhiban = '2' order by jibenxinxi.julixiangliang,jibenxinxi.zhibancishu, jibenxinxi.qianyibanxuhao,jibenxinxi.worktime,jibenxinxi.sex desc"

                    Else
                        '如果是默认设置,按照dingzhi设置的顺序排序.

                        s = "select * from zhibandibiao,jibenxinxi where zhibandibiao.xingmingidid = jibenxinxi.idid  and jibenxinxi.jiatingzhuzhi<= " + CStr(lthour) + " and zhibandibiao.riqi = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# and  zhibandibiao.banciidid =  " + CStr(banciroow.idid) + " and zhibandibiao.shifouzhiban = '2' order by "
                        ' For each digit 0 to 4, InStr gives that digit's position in dingzhi, and
                        ' the position picks the column (1 qianyibanxuhao … 5 the lxts column).
                        ' The digit sets its rank. "10234" orders by worktime, then
                        ' qianyibanxuhao, zhibancishu, julixiangliang and the lxts column. Case 5
                        ' adds the lxts column only when jiange is set.
                        For temp = 0 To 4
                            Select Case InStr(My.Settings.dingzhi, CStr(temp))
                                Case 1
                                    If temp = 0 Then
                                        s += "jibenxinxi.qianyibanxuhao"
                                    Else
                                        s += ",jibenxinxi.qianyibanxuhao"
                                    End If
                                Case 2
                                    If temp = 0 Then
                                        s += "jibenxinxi.worktime"
                                    Else
                                        s += ",jibenxinxi.worktime"
                                    End If
                                Case 3
                                    If temp = 0 Then
                                        s += "jibenxinxi.zhibancishu"
                                    Else
                                        s += ",jibenxinxi.zhibancishu"
                                    End If
                                Case 4
                                    If temp = 0 Then
                                        s += "jibenxinxi.julixiangliang"
                                    Else
                                        s += ",jibenxinxi.julixiangliang"
                                    End If
                                Case 5
                                    If banciroow.jiange = True Then
                                        If temp = 0 Then
                                            s = s + "lxts.col" + CStr(banciroow.idid)
                                        Else
                                            s = s + ",lxts.col" + CStr(banciroow.idid)
                                        End If
                                    Else
                                        If temp = 0 Then
                                            s += " 1 "
                                        End If
                                    End If
                            End Select
                        Next temp
                    End If
                    ' Every ranking ends with sex descending and then zhibandibiao.idid as
                    ' tie-breakers.
                    s += ",jibenxinxi.sex desc,zhibandibiao.idid"
                    ' Joins lxts, lxbs and lxbsmap into the FROM list by adding them in front of
                    ' "where". The columns these tables hold become available to the filters and
                    ' to the replacement of julixiangliang at 1112.
                    s = s.Replace("where", ",lxts,lxbs,lxbsmap where lxbs.renmingidid = jibenxinxi.idid and lxts.renmingidid = jibenxinxi.idid and  lxbsmap.renmingidid = jibenxinxi.idid and ")

                    ' wc: the person is not resting (lxxx1 0) or has rested at least lxxx days.
                    ' x2: the person is either below the block maximum in the current block, or
                    ' has reached zbmin in a different block. y2: fewer than lxzb consecutive
                    ' working days.
                    wc = "(jibenxinxi.lxxx1 = 0 or jibenxinxi.lxxx1 >= " + CStr(lxxx) + " )"
                    x2 = "((jibenxinxi.zbcs < " + CStr(zuidazbs) + "   and jibenxinxi.zbid = '" + maptbname + "') or (jibenxinxi.zbcs >= jibenxinxi.zbmin and jibenxinxi.zbid <> '" + maptbname + "'))"
                    y2 = "(jibenxinxi.lxzb1 < " + CStr(lxzb) + ")"
                    ' uni is the number of places still open; every pass subtracts what it filled.
                    ' A shift with renshu 0 selects nobody.
                    uni = banciroow.renshu
                    If uni <> 0 Then
                        ' When all four limits are at their sentinels, no limit pass runs and only
                        ' the final unrestricted pass at 1261 fills the shift.
                        If zuixiaozbs = -1 And zuidazbs = 10000 And lxzb = 10000 And lxxx = -1 Then

                        Else
                            If zuixiaozbs <> -1 Then
                                ' First pass: people already inside this block (zbcs > 0) but
                                ' below its minimum, who also meet y2 and wc. Their block
                                ' continues before anyone else is chosen.
                                at = s.Replace("where", "where jibenxinxi.zbid = '" + maptbname + "'  and jibenxinxi.zbcs > 0 and jibenxinxi.zbcs < " + CStr(zuixiaozbs) + "  and jibenxinxi.lxzb1 < " + CStr(lxzb) + " and (jibenxinxi.lxxx1 = 0 or jibenxinxi.lxxx1 >= " + CStr(lxxx) + " )and")

                                con.Open()
                                '以下是对数据表的操作.
                                Me.dataadapter1.SelectCommand.CommandText = at
                                dataadapter1.SelectCommand.Connection = Me.con
                                Me.dataadapter1.TableMappings.Clear()
                                Me.dataadapter1.TableMappings.Add("table", "123")
                                Me.DataSettemp.Tables.Clear()
                                dataadapter1.Fill(Me.DataSettemp, "table")

                                bstemp = New BindingSource
                                bstemp.DataSource = DataSettemp
                                bstemp.DataMember = "123"
                                Me.con.Close()

                                If bstemp.Count = 0 Then
                                    ' When nobody is below the minimum, uni stays at the full head
                                    ' count.
                                    uni = banciroow.renshu
                                Else
                                    ' xiaoshu = min(candidates, renshu). With renshu 3 and one
                                    ' person below the minimum, one person is assigned and uni
                                    ' becomes 2.
                                    If bstemp.Count < banciroow.renshu Then
                                        xiaoshu = bstemp.Count
                                    Else
                                        xiaoshu = uni
                                    End If
                                    uni = banciroow.renshu - xiaoshu


                                    ' Wrapping the ranked query as "update (select top N …) set …"
                                    ' assigns exactly the first xiaoshu rows in ranking order.
                                    dataadapter1.UpdateCommand.CommandText = "update (" + at + ")  "
                                    dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("select", "select top " + CStr(xiaoshu) + " ")
                                    If usemap = True Then
                                        ' In the UPDATE only, the julixiangliang ordering column
                                        ' is replaced by the person's count for this map or for
                                        ' this shift. People with fewer turns on it come first,
                                        ' while the candidate count above used the original order.
                                        dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("jibenxinxi.julixiangliang", CStr("lxbsmap.colmap" & drv4.Row("idid")))
                                    Else
                                        dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("jibenxinxi.julixiangliang", "lxbs.col" + CStr(banciroow.idid))
                                    End If
                                    ' Jet evaluates a true comparison as -1, so (0 - (cond)) is 1
                                    ' or 0. lxzb1 becomes lxzb1 + 1 when zuijinzhibanshijian
                                    ' differs from this date, otherwise it stays lxzb1: 2 becomes
                                    ' 3. worktime grows by dbl1 and julixiangliang by xinshui. sex
                                    ' adds the square of the shift id, so shifts 2 and 3 add 4 + 9
                                    ' = 13.
                                    dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText + "set zhibandibiao.shifouzhiban = '1', jibenxinxi.lxxx1 = 0,jibenxinxi.zbcs = jibenxinxi.zbcs + 1, jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "#, jibenxinxi.lxzb1 = (jibenxinxi.lxzb1 + 1) * (0-Not(jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# )) + jibenxinxi.lxzb1 * (0-(jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# )) ,jibenxinxi.qianyibanxuhao = " + CStr(paiban) + ",jibenxinxi.zhibancishu = jibenxinxi.zhibancishu + 1,jibenxinxi.worktime = jibenxinxi.worktime + " + CStr(dbl1) + ",jibenxinxi.jiatingzhuzhi = " + CStr(dsd) + ",jibenxinxi.id = jibenxinxi.id + 1,lxts.col" + CStr(banciroow.idid) + " = " + CStr(paiban) + ",lxbs.col" + CStr(banciroow.idid) + " = lxbs.col" + CStr(banciroow.idid) + " + 1,lxbsmap.colmap" & drv4.Row("idid") & " = lxbsmap.colmap" & drv4.Row("idid") & " + 1,jibenxinxi.sex = jibenxinxi.sex + (zhibandibiao.banciidid * zhibandibiao.banciidid),jibenxinxi.julixiangliang = jibenxinxi.julixiangliang + " & banciroow.xinshui & " "

                                    con.Open()
                                    '以下是对数据表的操作.
                                    Me.dataadapter1.UpdateCommand.ExecuteNonQuery()
                                    con.Close()
                                    ' Once the shift is full, the remaining passes are skipped and
                                    ' control jumps to the report step at bianji.
                                    If uni = 0 Then
                                        GoTo bianji
                                    End If
                                End If

                            End If
                            '先从优先队列里边筛选人员，如果满足了就终止，否则再继续筛选，不过筛选的时候是在只选择优先队列的基础之上，再增加非优先队列的候选人员.
                            at = s.Replace("where", "where ( (" + x2 + " and " + y2 + " and " + wc + " ) or (jibenxinxi.zhibancishu = 0 )) and ")
                            con.Open()
                            '以下是对数据表的操作.
                            Me.dataadapter1.SelectCommand.CommandText = at
                            dataadapter1.SelectCommand.Connection = Me.con
                            Me.dataadapter1.TableMappings.Clear()
                            Me.dataadapter1.TableMappings.Add("table", "123")
                            Me.DataSettemp.Tables.Clear()
                            dataadapter1.Fill(Me.DataSettemp, "table")

                            bstemp = New BindingSource
                            bstemp.DataSource = DataSettemp
                            bstemp.DataMember = "123"
                            Me.con.Close()
                            If bstemp.Count <> 0 Then

                                If bstemp.Count < uni Then
                                    xiaoshu = bstemp.Count
                                Else
                                    xiaoshu = uni
                                End If

                                uni = uni - xiaoshu

                                dataadapter1.UpdateCommand.CommandText = "update (" + at + ")  "
                                dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("select", "select top " + CStr(xiaoshu) + " ")
                                If usemap = True Then
                                    dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("jibenxinxi.julixiangliang", CStr("lxbsmap.colmap" & drv4.Row("idid")))
                                Else
                                    dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("jibenxinxi.julixiangliang", "lxbs.col" + CStr(banciroow.idid))
                                End If
                                ' zbcs becomes zbcs + 1 if zbid already equals maptbname,
                                ' otherwise 1; for example 3 goes to 4 in the same block, or
                                ' resets to 1 in a new one. zbid and zbmin are then set to this
                                ' block.
                                dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText + " set zhibandibiao.shifouzhiban = '1', jibenxinxi.zbcs = ( 0 -(jibenxinxi.zbid = '" + maptbname + "'  )) *(jibenxinxi.zbcs + 1) + (0-(jibenxinxi.zbid <> '" + maptbname + "' )), jibenxinxi.zbid = '" + maptbname + "' ,jibenxinxi.zbmin =  " + CStr(zuixiaozbs) + " ,jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "#, jibenxinxi.lxzb1 = (jibenxinxi.lxzb1 + 1)*(0-Not(jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# )) + jibenxinxi.lxzb1 * (0-(jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# )),jibenxinxi.qianyibanxuhao = " + CStr(paiban) + ",jibenxinxi.zhibancishu = jibenxinxi.zhibancishu + 1,jibenxinxi.worktime = jibenxinxi.worktime + " + CStr(dbl1) + ",jibenxinxi.jiatingzhuzhi = " + CStr(dsd) + ",jibenxinxi.id = jibenxinxi.id + 1,lxbs.col" + CStr(banciroow.idid) + " = lxbs.col" + CStr(banciroow.idid) + " + 1,lxts.col" + CStr(banciroow.idid) + " = " + CStr(paiban) + ",lxbsmap.colmap" & drv4.Row("idid") & " = lxbsmap.colmap" & drv4.Row("idid") & " + 1,jibenxinxi.sex = jibenxinxi.sex + (zhibandibiao.banciidid * zhibandibiao.banciidid),jibenxinxi.lxxx1 = 0 ,jibenxinxi.julixiangliang = jibenxinxi.julixiangliang + " & banciroow.xinshui & " "

                                con.Open()
                                '以下是对数据表的操作.
                                Me.dataadapter1.UpdateCommand.ExecuteNonQuery()
                                con.Close()
                                If uni = 0 Then
                                    GoTo bianji
                                End If
                            End If
                            ' Third pass, relaxed: any two of the three limits are enough. Rows
                            ' chosen earlier are already '1' and drop out of the query.
                            at = s.Replace("where", "where ((" + wc + " and  " + x2 + " ) or (" + wc + " and " + y2 + ") or (" + y2 + " and " + x2 + ")) and ")
                            con.Open()
                            '以下是对数据表的操作.
                            Me.dataadapter1.SelectCommand.CommandText = at
                            dataadapter1.SelectCommand.Connection = Me.con
                            Me.dataadapter1.TableMappings.Clear()
                            Me.dataadapter1.TableMappings.Add("table", "123")
                            Me.DataSettemp.Tables.Clear()
                            dataadapter1.Fill(Me.DataSettemp, "table")

                            bstemp = New BindingSource
                            bstemp.DataSource = DataSettemp
                            bstemp.DataMember = "123"
                            Me.con.Close()
                            If bstemp.Count <> 0 Then

                                If bstemp.Count < uni Then
                                    xiaoshu = bstemp.Count
                                Else
                                    xiaoshu = uni
                                End If
                                uni = uni - xiaoshu

                                dataadapter1.UpdateCommand.CommandText = "update (" + at + ")  "
                                dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("select", "select top " + CStr(xiaoshu) + " ")
                                If usemap = True Then
                                    dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("jibenxinxi.julixiangliang", CStr("lxbsmap.colmap" & drv4.Row("idid")))
                                Else
                                    dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("jibenxinxi.julixiangliang", "lxbs.col" + CStr(banciroow.idid))
                                End If
                                dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText + " set zhibandibiao.shifouzhiban = '1', jibenxinxi.zbcs = ( 0 -(jibenxinxi.zbid = '" + maptbname + "'  )) *(jibenxinxi.zbcs + 1) + (0-(jibenxinxi.zbid <> '" + maptbname + "' )), jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "#,jibenxinxi.lxzb1= (jibenxinxi.lxzb1 + 1)*(0-Not(jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# )) + jibenxinxi.lxzb1 * (0-(jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# )),jibenxinxi.zbid = '" + maptbname + "' ,jibenxinxi.zbmin = " + CStr(zuixiaozbs) + " ,jibenxinxi.qianyibanxuhao = " + CStr(paiban) + ",jibenxinxi.zhibancishu = jibenxinxi.zhibancishu + 1,jibenxinxi.worktime = jibenxinxi.worktime + " + CStr(dbl1) + ",jibenxinxi.jiatingzhuzhi = " + CStr(dsd) + ",jibenxinxi.id = jibenxinxi.id + 1,lxbs.col" + CStr(banciroow.idid) + " = lxbs.col" + CStr(banciroow.idid) + " + 1,lxts.col" + CStr(banciroow.idid) + " = " + CStr(paiban) + ",lxbsmap.colmap" & drv4.Row("idid") & " = lxbsmap.colmap" & drv4.Row("idid") & " + 1,jibenxinxi.sex = jibenxinxi.sex + (zhibandibiao.banciidid * zhibandibiao.banciidid),jibenxinxi.lxxx1 = 0 ,jibenxinxi.julixiangliang = jibenxinxi.julixiangliang + " & banciroow.xinshui & " "

                                con.Open()
                                '以下是对数据表的操作.
                                Me.dataadapter1.UpdateCommand.ExecuteNonQuery()
                                con.Close()
                                If uni = 0 Then
                                    GoTo bianji
                                End If
                            End If
                            ' Fourth pass: any one of the three limits is enough.
                            at = s.Replace("where", "where  (" + x2 + " or " + y2 + " or " + wc + ") and ")
                            con.Open()
                            '以下是对数据表的操作.
                            Me.dataadapter1.SelectCommand.CommandText = at
                            dataadapter1.SelectCommand.Connection = Me.con
                            Me.dataadapter1.TableMappings.Clear()
                            Me.dataadapter1.TableMappings.Add("table", "123")
                            Me.DataSettemp.Tables.Clear()
                            dataadapter1.Fill(Me.DataSettemp, "table")

                            bstemp = New BindingSource
                            bstemp.DataSource = DataSettemp
                            bstemp.DataMember = "123"
                            Me.con.Close()
                            If bstemp.Count <> 0 Then

                                If bstemp.Count < uni Then
                                    xiaoshu = bstemp.Count
                                Else
                                    xiaoshu = uni
                                End If
                                uni = uni - xiaoshu

                                dataadapter1.UpdateCommand.CommandText = "update (" + at + ")  "
                                dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("select", "select top " + CStr(xiaoshu) + " ")
                                If usemap = True Then
                                    dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("jibenxinxi.julixiangliang", CStr("lxbsmap.colmap" & drv4.Row("idid")))
                                Else
                                    dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("jibenxinxi.julixiangliang", "lxbs.col" + CStr(banciroow.idid))
                                End If
                                dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText + " set zhibandibiao.shifouzhiban = '1', jibenxinxi.zbcs = ( 0 -(jibenxinxi.zbid = '" + maptbname + "'  )) *(jibenxinxi.zbcs + 1) + (0-(jibenxinxi.zbid <> '" + maptbname + "' )), jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "#, jibenxinxi.lxzb1=(jibenxinxi.lxzb1 + 1)*(0-Not(jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# )) + jibenxinxi.lxzb1 * (0-(jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# )),jibenxinxi.zbid = '" + maptbname + "' ,jibenxinxi.zbmin = " + CStr(zuixiaozbs) + " ,jibenxinxi.qianyibanxuhao = " + CStr(paiban) + ",jibenxinxi.zhibancishu = jibenxinxi.zhibancishu + 1,jibenxinxi.worktime = jibenxinxi.worktime + " + CStr(dbl1) + ",jibenxinxi.jiatingzhuzhi = " + CStr(dsd) + ",jibenxinxi.id = jibenxinxi.id + 1,lxbs.col" + CStr(banciroow.idid) + " = lxbs.col" + CStr(banciroow.idid) + " + 1,lxts.col" + CStr(banciroow.idid) + " = " + CStr(paiban) + ",lxbsmap.colmap" & drv4.Row("idid") & " = lxbsmap.colmap" & drv4.Row("idid") & " + 1,jibenxinxi.sex = jibenxinxi.sex + (zhibandibiao.banciidid * zhibandibiao.banciidid),jibenxinxi.lxxx1 = 0 ,jibenxinxi.julixiangliang = jibenxinxi.julixiangliang + " & banciroow.xinshui & " "

                                con.Open()
                                '以下是对数据表的操作.
                                Me.dataadapter1.UpdateCommand.ExecuteNonQuery()
                                con.Close()
                                If uni = 0 Then
                                    GoTo bianji
                                End If
                            End If

                        End If

                        '以上，处理完了零计数条件.

                        '这是最后执行的语句.
                        con.Open()
                        '以下是对数据表的操作.

                        Me.dataadapter1.SelectCommand.CommandText = s

                        ' Final pass: the plain ranked query s with no limit filters, so anyone
                        ' still marked '2' who meets the rest gap can fill the remaining places.
                        dataadapter1.SelectCommand.Connection = Me.con
                        Me.DataSettemp.Tables.Clear()
                        dataadapter1.Fill(Me.DataSettemp, "123")

                        bstemp = New BindingSource
                        bstemp.DataSource = DataSettemp
                        bstemp.DataMember = "123"

                        Me.con.Close()

                        ' When even the unrestricted list is shorter than uni, the run stops with
                        ' a message naming the date and shift; the report is never saved at 1372.
                        If bstemp.Count < uni Then


                            MsgBox(riqirow.riqi.ToShortDateString + " " + banciroow.name + " shift has not enough candidates.")
                            Me.ProgressBar1.Visible = False
                            Exit Sub
                        Else
                            xiaoshu = uni
                            uni = uni - xiaoshu
                        End If

                        dataadapter1.UpdateCommand.CommandText = "update (" + s + ")  "

                        dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("select", "select top " + CStr(xiaoshu) + " ")
                        If usemap = True Then
                            dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("jibenxinxi.julixiangliang", CStr("lxbsmap.colmap" & drv4.Row("idid")))
                        Else
                            dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText.Replace("jibenxinxi.julixiangliang", "lxbs.col" + CStr(banciroow.idid))
                        End If
                        ' When lxxx1 is not 0 the person had been resting, so zbcs and lxzb1
                        ' restart at 1. Otherwise both use the same-block and same-day formulas as
                        ' the other passes.
                        dataadapter1.UpdateCommand.CommandText = dataadapter1.UpdateCommand.CommandText + "  set zhibandibiao.shifouzhiban = '1', jibenxinxi.zbcs = (0-(jibenxinxi.lxxx1 = 0)) * (jibenxinxi.zbcs + 1) +(0-(jibenxinxi.lxxx1 <> 0)) ,jibenxinxi.zbid = '" + maptbname + "' ,jibenxinxi.zbmin = " + CStr(zuixiaozbs) + " , jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "#, jibenxinxi.lxzb1 = ((0-(jibenxinxi.lxxx1 = 0))*((jibenxinxi.lxzb1 + 1) * (0-Not(jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# )) + jibenxinxi.lxzb1 * (0-(jibenxinxi.zuijinzhibanshijian = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# ))))+(0-(jibenxinxi.lxxx1 <> 0)),jibenxinxi.qianyibanxuhao = " + CStr(paiban) + ",jibenxinxi.zhibancishu = jibenxinxi.zhibancishu + 1,jibenxinxi.worktime = jibenxinxi.worktime + " + CStr(dbl1) + ",jibenxinxi.jiatingzhuzhi = " + CStr(dsd) + ",jibenxinxi.id = jibenxinxi.id + 1,lxbs.col" + CStr(banciroow.idid) + " = lxbs.col" + CStr(banciroow.idid) + " + 1,lxts.col" + CStr(banciroow.idid) + " = " + CStr(paiban) + ",lxbsmap.colmap" & drv4.Row("idid") & " = lxbsmap.colmap" & drv4.Row("idid") & " + 1,jibenxinxi.sex = jibenxinxi.sex + (zhibandibiao.banciidid * zhibandibiao.banciidid),jibenxinxi.lxxx1 = 0,jibenxinxi.julixiangliang = jibenxinxi.julixiangliang + " & banciroow.xinshui & " "

                        con.Open()
                        '以下是对数据表的操作.
                        Me.dataadapter1.UpdateCommand.ExecuteNonQuery()
                        con.Close()
                    End If
                End If

' Reached after the passes, or directly when the shift has no candidate rows or no places to fill.
bianji:

                da = New OleDbDataAdapter

                comm.CommandType = CommandType.Text
                comm.Connection = Me.con

                ' Reads the rows assigned to this date and shift ('1'), joined to bancimap so each
                ' name lands in its map's report column.
                comm.CommandText = "select * from zhibandibiao,jibenxinxi,banci,bancimap where zhibandibiao.banciidid = banci.idid and banci.bancimapname = bancimap.name and zhibandibiao.xingmingidid = jibenxinxi.idid and  shifouzhiban = '1' and riqi = #" + Format(riqirow.riqi, "yyyy-MM-dd") + "# and banciidid = " + CStr(banciroow.idid)

                da.SelectCommand = comm

                dataset3 = New DataSet
                bscontrol = New BindingSource
                da.Fill(dataset3, "zhibandibiao")

                bscontrol.DataSource = dataset3
                bscontrol.DataMember = "zhibandibiao"
                bscontrol.MoveFirst()

                bb = ""
                For x = 1 To bscontrol.Count
                    drv3 = bscontrol.Current
                    '以下把值班人员写入报表的coltemp"bancimap.idid"列。
                    w = "coltemp" & drv3.Row("bancimap.idid")
                    ' The joined tables share column names, so the data reader returns them
                    ' table-qualified. Shifts with the same map append to the same cell, separated
                    ' by spaces.
                    drv5.Row.Item(w) = drv5.Row.Item(w) & "  " & drv3.Row("jibenxinxi.name")

                    bscontrol.MoveNext()

                Next x
                Me.bsbanci.MoveNext()
            Next j

            '以下查询今天没有值班的所有的队员。
            da = New OleDbDataAdapter
            comm.CommandType = CommandType.Text
            comm.Connection = Me.con
            ' Everyone whose last assignment is not on this date is listed in the rest column.
            comm.CommandText = "select * from jibenxinxi where   jibenxinxi.zuijinzhibanshijian <> #" + Format(riqirow.riqi, "yyyy-MM-dd") + "#"
            dataset3 = New DataSet
            bscontrol = New BindingSource

            da.SelectCommand = comm
            da.Fill(dataset3, "zhibandibiao")

            bscontrol.DataSource = dataset3
            bscontrol.DataMember = "zhibandibiao"

            bscontrol.MoveFirst()
            For x = 1 To bscontrol.Count
                drv3 = bscontrol.Current
                drv5.Row("rest") = drv5.Row("rest") & "  " & drv3.Row("name")
                bscontrol.MoveNext()
            Next x
            ' End of day for unassigned people: lxxx1 counts consecutive rest days (2 becomes 3),
            ' lxzb1 restarts at 0, and banshukongjian grows. This must run after all shifts of the
            ' date, so only truly unassigned people change.
            dataadapter1.UpdateCommand.CommandText = "update jibenxinxi set jibenxinxi.lxxx1 = jibenxinxi.lxxx1 + 1,jibenxinxi.lxzb1 = 0,jibenxinxi.banshukongjian = jibenxinxi.banshukongjian + 1  where   jibenxinxi.zuijinzhibanshijian <> #" + Format(riqirow.riqi, "yyyy-MM-dd") + "#"

            con.Open()
            '以下是对数据表的操作.
            Me.dataadapter1.UpdateCommand.ExecuteNonQuery()
            con.Close()


            bsriqi.MoveNext()
        Next i


        '以下，完成了排班的所有的工作.
        dataadapter2.InsertCommand = Nothing
        dataadapter2.UpdateCommand = Nothing
        dataadapter2.DeleteCommand = Nothing

        ' The command builder generates the statements that write the filled report rows back to
        ' the database.
        cmBsorder = New OleDbCommandBuilder(dataadapter2)

        bsreport.EndEdit()

        dataadapter2.Update(dataset2, "report")


        DataGridView1.DataSource = dataset2
        DataGridView1.DataMember = "report"

        ' The grid's columns are rebuilt by hand so each map column shows the map name while it
        ' binds to coltemp plus the map idid.
        DataGridView1.Columns.Clear()
        DataGridView1.Columns.Add("riqi", "date")
        DataGridView1.Columns.Item("riqi").DataPropertyName = "riqi"
        Me.bsmap.MoveFirst()

        For i = 1 To Me.bsmap.Count
            drv1 = Me.bsmap.Current
            DataGridView1.Columns.Add("banci" + CStr(i), CStr(drv1.Row("name")))
            w = "coltemp" & drv1.Row("idid")
            DataGridView1.Columns.Item("banci" + CStr(i)).DataPropertyName = w

            Me.bsmap.MoveNext()

            Application.DoEvents()
        Next i

        DataGridView1.Columns.Add("rest", "rest")
        DataGridView1.Columns.Item("rest").DataPropertyName = "rest"
        ' The riqi column format follows the same riqigeshi choice used when the cells were
        ' filled.
        If My.Settings.riqigeshi = "dateandweekday" Then
            DataGridView1.Columns("riqi").DefaultCellStyle.Format = "yyyy-MM-dd dddd"
        ElseIf My.Settings.riqigeshi = "onlydate" Then
            DataGridView1.Columns("riqi").DefaultCellStyle.Format = "yyyy-MM-dd"
        Else
            DataGridView1.Columns("riqi").DefaultCellStyle.Format = "dddd"
        End If


        DataGridView2.Refresh()

        ' The zongzuobiao setting decides whether lxb2 or lxb3 runs next.
        If My.Settings.zongzuobiao = "date" Then
            lxb2()
        Else
            lxb3()
        End If
        GroupBox1.Visible = True

        Me.ProgressBar1.Visible = False

        Me.DataGridView1.Visible = True
        Me.DataGridView1.AutoResizeColumns()
        Me.DataGridView2.Visible = False
        Me.Button6.Visible = True
        Me.Button7.Visible = True
        '返回：在排班完毕之后，再更新所有的人员的信息一遍。
        Me.JibenxinxiTableAdapter.Fill(PaibanDataSet.jibenxinxi)
        ' The counts per shift and per map are lxbs and lxbsmap, whose rows were added in bsrenyuan order.
        dataset3 = New DataSet
        ' Each result row joins a person's lxbs counts with their lxbsmap counts; row i is read as
        ' the person at bsrenyuan position i.
        ad.SelectCommand.CommandText = "select * from lxbs,lxbsmap where lxbs.renmingidid = lxbsmap.renmingidid order by lxbs.idid"
        ad.Fill(dataset3, "lxbs")
        For i = 0 To Me.bsrenyuan.Count - 1
            For j = 0 To Me.bsbanci.Count - 1
                ' shijian(shift position, person position) holds the lxbs count, and
                ' shijianmap(map position, person position) holds the lxbsmap count.
                shijian(j, i) = dataset3.Tables("lxbs").Rows(i)("col" & Me.bsbanci(j)("idid"))
            Next j
            For j = 0 To Me.bsmap.Count - 1
                shijianmap(j, i) = dataset3.Tables("lxbs").Rows(i)("colmap" & Me.bsmap(j)("idid"))
            Next j
        Next i

        ' 下面是统计每一个人员在各班次的计数。
        Dim jj As Integer
        ' zhicheng is rebuilt from scratch for each person, replacing any 'ok' written by the
        ' rules.
        Me.bsrenyuan.MoveFirst()
        For i = 1 To Me.bsrenyuan.Count
            drv1 = Me.bsrenyuan.Current
            Me.bsbanci.MoveFirst()
            drv1.Row("zhicheng") = ""
            Me.bsmap.MoveFirst()

            If My.Settings.yingshe = "yes" Then
                For j = 1 To Me.bsmap.Count

                    drv3 = Me.bsmap.Current
                    ' A map with yiju2 reports its combined count. Otherwise each shift belonging
                    ' to that map reports its own count under the map's name.
                    If drv3.Row("yiju2") = True Then
                        drv1.Row("zhicheng") = drv1.Row("zhicheng") & "   " & drv3.Row("name") & "shift counting：" & shijianmap(Me.bsmap.Position, Me.bsrenyuan.Position)
                    Else
                        Me.bsbanci.MoveFirst()
                        For jj = 1 To Me.bsbanci.Count
                            drv2 = Me.bsbanci.Current
                            If drv2.Row("bancimapname") = drv3.Row("name") Then
                                drv1.Row("zhicheng") = drv1.Row("zhicheng") & "   " & drv3.Row("name") & "shift counting：" & shijian(Me.bsbanci.Position, Me.bsrenyuan.Position)
                            End If

                            Me.bsbanci.MoveNext()
                        Next jj
                    End If

                    Me.bsmap.MoveNext()

                Next j
            Else
                For j = 1 To Me.bsbanci.Count
                    drv3 = Me.bsbanci.Current
                    drv1.Row("zhicheng") = drv1.Row("zhicheng") & "   " & drv3.Row("name") & "shift counting:" & shijian(Me.bsbanci.Position, Me.bsrenyuan.Position)
                    Me.bsbanci.MoveNext()

                Next j
            End If
            Me.bsrenyuan.MoveNext()
        Next i
        ' The summaries are saved and the table reloaded, so the bound data matches the database.
        Me.bsrenyuan.EndEdit()
        Me.JibenxinxiTableAdapter.Update(PaibanDataSet.jibenxinxi)
        Me.JibenxinxiTableAdapter.Fill(PaibanDataSet.jibenxinxi)

    End Sub


End Class

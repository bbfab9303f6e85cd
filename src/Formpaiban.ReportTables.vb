' Rebuilds two schedule report tables in the paiban.mdb Access file and shows them in grids. Each
' builder drops every report column after the first two, empties the table, compacts the file into
' temp.mdb and swaps it back, then adds one ntext column per shift or per person. It then adds one
' row per date from bsriqi, fills it by querying zhibandibiao joined with jibenxinxi for each date
' and shift or person, and saves the rows through a command builder. The shared connection con is
' opened and closed around each command, so it is closed when the file is compacted. Each grid is
' then given explicit columns bound to the new column names.
Partial Public Class Formpaiban
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Builds the report table as a date-by-shift grid: each shift column lists the names on duty
    ''' that date, and rest lists names with an entry whose shifouzhiban is not '1'. It relies on
    ''' dataadapter2's select reading the report table, and on bsbanci and bsriqi holding the shifts
    ''' and dates; their cursors are moved here and left where the loops end.
    ''' </summary>
    Private Sub lxb1()
        Dim cmd As New OleDb.OleDbCommand
        Dim myda As OleDb.OleDbDataAdapter
        Dim kk As Integer

        Dim cbs As OleDb.OleDbCommand
        Dim commname As String
        Dim myds, tempds As DataSet
        Dim rowview1, rowview2, rowview3, rowview4 As DataRowView
        Dim ii, jj As Integer
        Dim jro As New JRO.JetEngine 'in project menu, select add reference--com---Microsoft Jet and replication objects2.1
        Dim ibs2, ibs3 As BindingSource
        Dim cbs2 As OleDb.OleDbCommandBuilder
        myds = New DataSet
        cbs = New OleDb.OleDbCommand
        ' Applies to the whole method: a failing ALTER, query or file step stops the rebuild with
        ' its message, so the old file is not replaced when compacting fails.
        On Error GoTo shibai


        dataadapter2.InsertCommand = Nothing
        dataadapter2.UpdateCommand = Nothing
        dataadapter2.DeleteCommand = Nothing
        ' The old commands are cleared and a builder attached so the adapter can generate commands
        ' that match the current column set.
        cbs2 = New OleDb.OleDbCommandBuilder(dataadapter2)
        dataadapter2.Fill(myds, "report")
        ' Columns 0 and 1 are kept and the loop drops indexes 2 to kk-1: with 5 columns, ii runs 1
        ' to 3 and drops columns 2, 3 and 4. With two or fewer columns the loop does not run.
        kk = myds.Tables("report").Columns.Count

        For ii = 1 To kk - 2
            commname = myds.Tables("report").Columns(ii + 1).ColumnName

            cbs.Connection = con
            cbs.CommandType = CommandType.Text
            ' Brackets let shift names with spaces or reserved words pass through the ALTER
            ' statement.
            cbs.CommandText = "Alter   Table   report   drop   [" & commname & "]"
            ' The connection is closed after each statement so the file is not held open when it
            ' is compacted below.
            con.Open()
            cbs.ExecuteNonQuery()
            con.Close()

            Application.DoEvents()
        Next

        cbs.Connection = con
        cbs.CommandType = CommandType.Text
        cbs.CommandText = "delete * from report  "
        con.Open()
        cbs.ExecuteNonQuery()
        con.Close()


        ' CompactDatabase will not write over an existing file, so a leftover temp.mdb is removed
        ' first.
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\temp.mdb") Then
            My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\temp.mdb", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
        End If
        ' Compacting copies the database into temp.mdb; the original is sent to the recycle bin
        ' and the copy renamed to paiban.mdb. The paths are fixed to the startup folder, so con
        ' must point at that paiban.mdb for the swap to replace the file that was compacted.
        jro.CompactDatabase(con.ConnectionString, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\temp.mdb")
        My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\paiban.mdb", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
        My.Computer.FileSystem.MoveFile(Application.StartupPath & "\temp.mdb", Application.StartupPath & "\paiban.mdb")

        cbs.Connection = con
        cbs.CommandType = CommandType.Text

        ' One ntext column per shift, named after its name field, in bsbanci order. The same name
        ' later keys the cell writes and the grid binding, and a duplicate name makes the ALTER
        ' fail.
        bsbanci.MoveFirst()
        For ii = 1 To bsbanci.Count
            rowview2 = bsbanci.Current
            cbs.CommandText = "Alter   Table   report   Add   [" & rowview2.Row.Item("name") & "]  ntext"
            con.Open()
            cbs.ExecuteNonQuery()
            con.Close()

            bsbanci.MoveNext()
            Application.DoEvents()
        Next ii
        cbs.CommandText = "Alter   Table   report   Add   rest  ntext"
        con.Open()
        cbs.ExecuteNonQuery()
        con.Close()

        myds = New DataSet
        ibs2 = New BindingSource

        dataadapter2.InsertCommand = Nothing
        dataadapter2.UpdateCommand = Nothing
        dataadapter2.DeleteCommand = Nothing
        cbs2 = New OleDb.OleDbCommandBuilder(dataadapter2)
        ' Refilled after the schema change so the DataTable carries the new shift and rest
        ' columns.
        dataadapter2.Fill(myds, "report")

        ibs2.DataSource = myds
        ibs2.DataMember = "report"
        bsriqi.MoveFirst()
        For ii = 1 To bsriqi.Count

            rowview3 = bsriqi.Current

            ' AddNew adds a blank row and MoveLast makes it current, so rowview2 is the row for
            ' this date.
            ibs2.AddNew()
            ibs2.MoveLast()
            rowview2 = ibs2.Current
            '    */合并日期
            If My.Settings.riqigeshi = "dateandweekday" Then
                rowview2.Row("riqi") = Format(rowview3.Row("riqi"), "yyyy-MM-dd dddd")

            Else
                If My.Settings.riqigeshi = "onlydate" Then
                    rowview2.Row("riqi") = Format(rowview3.Row("riqi"), "yyyy-MM-dd")
                Else
                    rowview2.Row("riqi") = Format(rowview3.Row("riqi"), "dddd")

                End If
            End If


            bsbanci.MoveFirst()

            For jj = 1 To bsbanci.Count
                rowview1 = bsbanci.Current


                myda = New OleDb.OleDbDataAdapter

                cbs.CommandType = CommandType.Text
                cbs.Connection = con

                ' OleDb markers are positional, so the parameters must be added riqi first, then
                ' banciidid. Clear is needed because cbs is reused for every query.
                cbs.CommandText = "select * from zhibandibiao,jibenxinxi where zhibandibiao.xingmingidid = jibenxinxi.idid and  shifouzhiban = '1' and riqi = ? and banciidid = ?"
                cbs.Parameters.Clear()
                cbs.Parameters.AddWithValue("@riqi", rowview3.Row("riqi"))
                cbs.Parameters.AddWithValue("@banciidid", rowview1.Row.Item("idid"))

                myda.SelectCommand = cbs
                tempds = New DataSet
                ibs3 = New BindingSource

                Application.DoEvents()

                myda.Fill(tempds, "zhibandibiao")
                ibs3.DataSource = tempds
                ibs3.DataMember = "zhibandibiao"

                ibs3.MoveFirst()
                For kk = 1 To ibs3.Count

                    rowview4 = ibs3.Current

                    ' Each on-duty match appends two spaces and a name, so people A and B give a
                    ' cell ending in '  A  B'. No match leaves the cell unset.
                    rowview2.Row.Item(rowview1.Row.Item("name")) = rowview2.Row.Item(rowview1.Row.Item("name")) & "  " & rowview4.Row.Item("name")

                    ibs3.MoveNext()
                Next kk
                bsbanci.MoveNext()
            Next jj
            Application.DoEvents()

            myda = New OleDb.OleDbDataAdapter

            cbs.CommandType = CommandType.Text
            cbs.Connection = con

            ' Grouping by person lists someone with several such entries on one date only once in
            ' rest.
            cbs.CommandText = "select jibenxinxi.name from zhibandibiao,jibenxinxi where zhibandibiao.xingmingidid = jibenxinxi.idid and  not shifouzhiban = '1' and riqi = ? group by xingmingidid, jibenxinxi.name"
            cbs.Parameters.Clear()
            cbs.Parameters.AddWithValue("@riqi", rowview3.Row("riqi"))

            myda.SelectCommand = cbs
            tempds = New DataSet
            ibs3 = New BindingSource

            Application.DoEvents()

            myda.Fill(tempds, "zhibandibiao")
            ibs3.DataSource = tempds
            ibs3.DataMember = "zhibandibiao"

            ibs3.MoveFirst()
            For kk = 1 To ibs3.Count

                rowview4 = ibs3.Current

                rowview2.Row.Item("rest") = rowview2.Row.Item("rest") & "  " & rowview4.Row.Item("name")

                ibs3.MoveNext()
            Next kk


            bsriqi.MoveNext()
        Next ii
        ' The builder is attached again just before Update so the inserts are built from the
        ' current report columns.
        dataadapter2.InsertCommand = Nothing
        dataadapter2.UpdateCommand = Nothing
        dataadapter2.DeleteCommand = Nothing
        cbs2 = New OleDb.OleDbCommandBuilder(dataadapter2)

        ' EndEdit commits the row still open from the last AddNew, so Update inserts it along with
        ' the others.
        ibs2.EndEdit()
        dataadapter2.Update(myds, "report")

        DataGridView1.DataSource = myds
        DataGridView1.DataMember = "report"


        DataGridView1.Columns.Clear()

        DataGridView1.Columns.Add("riqi", "date")
        DataGridView1.Columns("riqi").DataPropertyName = "riqi"

        bsbanci.MoveFirst()
        For ii = 1 To bsbanci.Count
            rowview2 = bsbanci.Current
            DataGridView1.Columns.Add("banci" & ii, rowview2.Row.Item("name"))
            DataGridView1.Columns("banci" & ii).DataPropertyName = rowview2.Row.Item("name")

            bsbanci.MoveNext()
            Application.DoEvents()
        Next ii

        ' The cell format follows the same riqi setting used when the rows were written.
        If My.Settings.riqigeshi = "dateandweekday" Then
            DataGridView1.Columns("riqi").DefaultCellStyle.Format = "yyyy-MM-dd dddd"
        Else
            If My.Settings.riqigeshi = "onlydate" Then
                DataGridView1.Columns("riqi").DefaultCellStyle.Format = "yyyy-MM-dd"
            Else
                DataGridView1.Columns("riqi").DefaultCellStyle.Format = "dddd"
            End If
        End If
        Exit Sub
' A failure before the Update call leaves the new rows unsaved.
shibai:
        con.Close()
        MsgBox(Err.Description)
    End Sub

    Private Sub Button4_Click(sender As Object, e As System.EventArgs) Handles Button4.Click

        Dim cmd As New OleDb.OleDbCommand

    End Sub

    Private Sub Button5_Click(sender As Object, e As System.EventArgs) Handles Button5.Click
        ' Runs the date-by-shift report build.
        lxb1()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        Label2.Visible = False
        DataGridView1.Visible = False
        DataGridView2.Visible = False
        ProgressBar1.Visible = False

        Del1.DeleteQuery()


    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs)
        ' Switches the view to the per-person grid.
        DataGridView2.Visible = True
        DataGridView1.Visible = False

    End Sub

    ''' <summary>
    ''' Builds report2 as a date-by-person grid: one column per person, each cell listing the shift
    ''' map names that person is on duty for that date, or rest when none. It reads report2 through
    ''' its own adapter and command, and walks bsrenyuan for people and bsriqi for dates.
    ''' </summary>
    Private Sub lxb2()
        Dim cmd As New OleDb.OleDbCommand
        Dim myda, myda1 As OleDb.OleDbDataAdapter
        Dim mycmd As New OleDb.OleDbCommand
        Dim kk As Integer

        Dim commname As String
        Dim myds, tempds As DataSet
        Dim rowview1, rowview2, rowview3, rowview4 As DataRowView
        Dim ii, jj As Integer
        Dim jro As New JRO.JetEngine 'in project menu, select add reference--com---Microsoft Jet and replication objects2.1
        Dim ibs2, ibs3 As BindingSource
        Dim cbs2 As OleDb.OleDbCommandBuilder
        Dim cbl1 As String
        myds = New DataSet

        myda = New OleDb.OleDbDataAdapter


        myda.InsertCommand = Nothing
        myda.UpdateCommand = Nothing
        myda.DeleteCommand = Nothing


        mycmd.CommandType = CommandType.Text
        mycmd.CommandText = "select * from report2"
        mycmd.Connection = con
        myda.SelectCommand = mycmd
        cbs2 = New OleDb.OleDbCommandBuilder(myda)


        ' Same drop, empty and compact sequence as lxb1, applied to report2 and keeping its first
        ' two columns.
        myda.Fill(myds, "report2")
        kk = myds.Tables("report2").Columns.Count

        For ii = 1 To kk - 2
            commname = myds.Tables("report2").Columns(ii + 1).ColumnName

            cmd.Connection = con
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "Alter   Table   report2   drop   " & commname
            con.Open()
            cmd.ExecuteNonQuery()
            con.Close()

            Application.DoEvents()
        Next

        cmd.Connection = con
        cmd.CommandType = CommandType.Text
        cmd.CommandText = "delete * from report2  "
        con.Open()
        cmd.ExecuteNonQuery()
        con.Close()


        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\temp.mdb") Then
            My.Computer.FileSystem.DeleteFile(Application.StartupPath + "\temp.mdb", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
        End If
        jro.CompactDatabase(con.ConnectionString, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\temp.mdb")
        My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\paiban.mdb", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
        My.Computer.FileSystem.MoveFile(Application.StartupPath & "\temp.mdb", Application.StartupPath & "\paiban.mdb")

        cmd.Connection = con
        cmd.CommandType = CommandType.Text

        bsrenyuan.MoveFirst()
        For ii = 1 To bsrenyuan.Count
            rowview1 = bsrenyuan.Current
            ' Columns are keyed by idid rather than name, so two people with the same name still
            ' get separate columns; idid 12 gives coltemp12.
            cbl1 = "coltemp" & rowview1.Row.Item("idid")
            cmd.CommandText = "Alter   Table   report2   Add   " & cbl1 & " ntext"
            con.Open()
            cmd.ExecuteNonQuery()
            con.Close()
            bsrenyuan.MoveNext()
        Next ii

        myds = New DataSet
        ibs2 = New BindingSource

        myda.InsertCommand = Nothing
        myda.UpdateCommand = Nothing
        myda.DeleteCommand = Nothing
        cbs2 = New OleDb.OleDbCommandBuilder(myda)
        myda.Fill(myds, "report2")


        ibs2.DataSource = myds
        ibs2.DataMember = "report2"


        bsriqi.MoveFirst()

        For ii = 1 To bsriqi.Count

            rowview2 = bsriqi.Current


            ibs2.AddNew()
            ' This relies on AddNew leaving the new row current, since there is no MoveLast here.
            rowview1 = ibs2.Current
            ' */整理日期
            If My.Settings.riqigeshi = "dateandweekday" Then
                rowview1.Row("riqi") = Format(rowview2.Row("riqi"), "yyyy-MM-dd dddd")

            Else
                If My.Settings.riqigeshi = "onlydate" Then
                    rowview1.Row("riqi") = Format(rowview2.Row("riqi"), "yyyy-MM-dd")
                Else
                    rowview1.Row("riqi") = Format(rowview2.Row("riqi"), "dddd")

                End If
            End If

            Application.DoEvents()
            bsrenyuan.MoveFirst()
            For jj = 1 To bsrenyuan.Count
                rowview3 = bsrenyuan.Current

                myda1 = New OleDb.OleDbDataAdapter

                cmd.CommandType = CommandType.Text
                cmd.Connection = con

                ' The result has several name columns, so Jet labels them with table prefixes,
                ' which is why the shift map name is read as bancimap.name. Parameters are
                ' positional: riqi, then xingmingidid.
                cmd.CommandText = "select * from zhibandibiao,jibenxinxi,banci,bancimap where banci.bancimapname = bancimap.name and zhibandibiao.banciidid = banci.idid and zhibandibiao.xingmingidid = jibenxinxi.idid and  shifouzhiban = '1' and riqi = ? and xingmingidid = ?"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@riqi", rowview2.Row("riqi"))
                cmd.Parameters.AddWithValue("@xingmingidid", rowview3.Row.Item("idid"))

                ' myda1 uses cmd while myda keeps mycmd, so reusing cmd here does not change the
                ' select that myda.Update relies on.
                myda1.SelectCommand = cmd
                tempds = New DataSet
                ibs3 = New BindingSource


                myda1.Fill(tempds, "zhibandibiao")
                ibs3.DataSource = tempds
                ibs3.DataMember = "zhibandibiao"

                cbl1 = "coltemp" & rowview3.Row.Item("idid")
                ibs3.MoveFirst()
                ' No on-duty shift gives '  rest'; otherwise each shift map name follows two
                ' spaces, so shifts X and Y give '  X  Y'.
                If ibs3.Count = 0 Then
                    rowview1.Row.Item(cbl1) = "  rest"
                End If
                For kk = 1 To ibs3.Count
                    rowview4 = ibs3.Current

                    rowview1.Row.Item(cbl1) = rowview1.Row.Item(cbl1) & "  " & rowview4.Row.Item("bancimap.name")
                    ibs3.MoveNext()
                    Application.DoEvents()

                Next kk
                bsrenyuan.MoveNext()
            Next jj


            bsriqi.MoveNext()
        Next ii
        myda.InsertCommand = Nothing
        myda.UpdateCommand = Nothing
        myda.DeleteCommand = Nothing
        cbs2 = New OleDb.OleDbCommandBuilder(myda)

        ' EndEdit commits the last added row before the inserts are sent.
        ibs2.EndEdit()
        bsrenyuan.EndEdit()
        myda.Update(myds, "report2")


        DataGridView2.DataSource = myds
        DataGridView2.DataMember = "report2"


        ' Grid columns are named renyuan1, renyuan2 and so on in bsrenyuan order, headed by the
        ' person's name but bound to coltemp plus that person's idid.
        DataGridView2.Columns.Clear()
        DataGridView2.Columns.Add("riqi", "date")
        DataGridView2.Columns("riqi").DataPropertyName = "riqi"
        bsrenyuan.MoveFirst()
        For ii = 1 To bsrenyuan.Count
            rowview2 = bsrenyuan.Current
            DataGridView2.Columns.Add("renyuan" & ii, rowview2.Row.Item("name"))
            cbl1 = "coltemp" & rowview2.Row.Item("idid")
            DataGridView2.Columns("renyuan" & ii).DataPropertyName = cbl1
            bsrenyuan.MoveNext()
            Application.DoEvents()
        Next ii

        If My.Settings.riqigeshi = "dateandweekday" Then
            DataGridView2.Columns("riqi").DefaultCellStyle.Format = "yyyy-MM-dd dddd"
        Else
            If My.Settings.riqigeshi = "onlydate" Then
                DataGridView2.Columns("riqi").DefaultCellStyle.Format = "yyyy-MM-dd"
            Else
                DataGridView2.Columns("riqi").DefaultCellStyle.Format = "dddd"
            End If

        End If

    End Sub

End Class

' Builds, shows and exports shift schedule tables on the Formpaiban form. lxb3 rebuilds the
' report2 table in the Access database with one row per person in bsrenyuan and one column per
' date in bsriqi, fills each cell from the shift tables and binds DataGridView2 to the result.
' Button8 runs sum and resets the display, and RadioButton1 switches between DataGridView1 and
' DataGridView2. Button7 copies the selected view into an Excel sheet with a Jet SELECT INTO.
' Every command shares the form's con connection, which is opened just before each command runs
' and closed right after.
Imports System.Data.OleDb
Partial Public Class Formpaiban
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in a fixed order: strip report2 back to its first two columns, empty it, compact the
    ''' database, add one ntext column per date, fill one row per person, save, then rebuild
    ''' DataGridView2's columns. Each later step expects the columns made by the earlier ones.
    ''' </summary>
    Private Sub lxb3()

        Dim dbCmd As New OleDbCommand
        Dim dbCmd2 As New OleDbCommand
        Dim da As OleDbDataAdapter
        Dim dacou As OleDbDataAdapter
        Dim db As OleDbCommandBuilder
        Dim dtemp As DataSet
        Dim dtemp2 As DataSet
        Dim colname As String
        Dim zibiao As BindingSource
        Dim zibiao2 As BindingSource
        Dim bindingrow As DataRowView
        Dim bindingrow2 As DataRowView
        Dim bindingrow3 As DataRowView
        Dim bindingrow4 As DataRowView
        Dim index As Integer
        Dim index2 As Integer
        Dim index3 As Integer


        Dim jeTools As New JRO.JetEngine
        dtemp = New DataSet
        da = New OleDbDataAdapter
        da.InsertCommand = Nothing
        da.UpdateCommand = Nothing
        da.DeleteCommand = Nothing
        dbCmd2.CommandType = CommandType.Text
        dbCmd2.CommandText = "select * from report2"
        dbCmd2.Connection = con
        da.SelectCommand = dbCmd2
        db = New OleDbCommandBuilder(da)
        da.Fill(dtemp, "report2")
        ' Keeps columns 0 and 1 and drops the rest by name. With five columns, index runs 1 to 3
        ' and drops columns 2, 3 and 4. The names come from the DataSet filled before the loop, so
        ' they stay valid while the table shrinks.
        For index = 1 To dtemp.Tables("report2").Columns.Count - 2
            colname = dtemp.Tables("report2").Columns(index + 1).ColumnName
            dbCmd.Connection = con
            dbCmd.CommandType = CommandType.Text
            dbCmd.CommandText = "Alter   Table   report2   drop   " & colname
            con.Open()
            dbCmd.ExecuteNonQuery()
            con.Close()
            Application.DoEvents()
        Next


        dbCmd.Connection = con
        dbCmd.CommandType = CommandType.Text
        ' Empties report2 so that the rows added later are the only ones saved.
        dbCmd.CommandText = "delete * from report2  "
        con.Open()
        dbCmd.ExecuteNonQuery()
        con.Close()
        ' An old temp.mdb is moved to the recycle bin first, because CompactDatabase needs a
        ' destination file that does not exist yet.
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\temp.mdb") = True Then


            My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\temp.mdb", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
        End If
        ' Compacts the database behind con into temp.mdb, then that copy replaces paiban.mdb in
        ' the startup folder.
        jeTools.CompactDatabase(con.ConnectionString, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\temp.mdb")
        My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\paiban.mdb", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
        My.Computer.FileSystem.MoveFile(Application.StartupPath & "\temp.mdb", Application.StartupPath & "\paiban.mdb")

        dbCmd.Connection = con
        dbCmd.CommandType = CommandType.Text
        bsriqi.MoveFirst()
        For index = 1 To bsriqi.Count
            bindingrow = bsriqi.Current
            colname = "coltemp" & bindingrow.Row("idid")
            ' Each date row gets a column named coltemp plus its idid, so date 7 becomes coltemp7.
            ' Later steps rebuild the same name to find the cell.
            dbCmd.CommandText = "Alter   Table   report2   Add   " & colname & " ntext"
            con.Open()
            dbCmd.ExecuteNonQuery()
            con.Close()
            bsriqi.MoveNext()
        Next



        ' Refills report2 so the DataSet has the new date columns. Without this, the rows added
        ' below could not set them.
        dtemp = New DataSet
        zibiao = New BindingSource
        da.InsertCommand = Nothing
        da.UpdateCommand = Nothing
        da.DeleteCommand = Nothing
        db = New OleDbCommandBuilder(da)
        da.Fill(dtemp, "report2")
        zibiao.DataSource = dtemp
        zibiao.DataMember = "report2"

        bsrenyuan.MoveFirst()
        For index = 1 To bsrenyuan.Count
            bindingrow = bsrenyuan.Current
            ' Adds one report2 row per person. The person's name goes in the riqi column, which is
            ' the first column of the grid.
            zibiao.AddNew()
            bindingrow2 = zibiao.Current

            bindingrow2.Row("riqi") = bindingrow.Row("name")
            Application.DoEvents()

            bsriqi.MoveFirst()
            For index2 = 1 To bsriqi.Count


                bindingrow3 = bsriqi.Current
                dacou = New OleDbDataAdapter
                dbCmd.CommandType = CommandType.Text
                dbCmd.Connection = con
                ' OleDb matches ? placeholders by position, so the riqi parameter must be added
                ' before xingmingidid. The joins return every active shift (shifouzhiban = '1')
                ' for this person on this date.
                dbCmd.CommandText = "select * from zhibandibiao,jibenxinxi,banci,bancimap where banci.bancimapname = bancimap.name and zhibandibiao.banciidid = banci.idid and zhibandibiao.xingmingidid = jibenxinxi.idid and  shifouzhiban = '1' and riqi = ? and xingmingidid = ?"
                dbCmd.Parameters.Clear()
                dbCmd.Parameters.AddWithValue("@riqi", bindingrow3.Row("riqi"))
                dbCmd.Parameters.AddWithValue("@xingmingidid", bindingrow.Row("idid"))

                dacou.SelectCommand = dbCmd
                dtemp2 = New DataSet
                zibiao2 = New BindingSource
                dacou.Fill(dtemp2, "zhibandibiao")
                zibiao2.DataSource = dtemp2
                zibiao2.DataMember = "zhibandibiao"
                zibiao2.MoveFirst()

                ' If the person has no shift that day, the cell is "  rest". Otherwise each
                ' shift's bancimap name is added to the cell after two spaces, so two shifts give
                ' both names in order.
                colname = "coltemp" & bindingrow3.Row("idid")
                If zibiao2.Count = 0 Then
                    bindingrow2.Row(colname) = "  " & "rest"
                End If
                For index3 = 1 To zibiao2.Count


                    bindingrow4 = zibiao2.Current

                    bindingrow2.Row(colname) = bindingrow2.Row(colname) & "  " & bindingrow4.Row("bancimap.name")


                    zibiao2.MoveNext()
                    Application.DoEvents()

                Next
                bsriqi.MoveNext()

            Next

            bsrenyuan.MoveNext()

        Next


        ' The command builder writes its insert command from the select's schema. A new builder
        ' after the column changes keeps that command in step with the current report2 columns.
        da.InsertCommand = Nothing
        da.UpdateCommand = Nothing
        da.DeleteCommand = Nothing
        db = New OleDbCommandBuilder(da)
        zibiao.EndEdit()
        bsrenyuan.EndEdit()

        ' Writes the added rows back to report2. Because the table was emptied earlier, the saved
        ' table holds only this run's rows.
        da.Update(dtemp, "report2")
        DataGridView2.DataSource = dtemp
        DataGridView2.DataMember = "report2"
        ' Clears the grid's columns and binds them by hand: first the name column, then one column
        ' per date in bsriqi order. Each date column points at its coltemp name.
        DataGridView2.Columns.Clear()
        DataGridView2.Columns.Add("riqi", "employee")
        DataGridView2.Columns("riqi").DataPropertyName = "riqi"
        bsriqi.MoveFirst()
        For index2 = 1 To bsriqi.Count
            bindingrow3 = bsriqi.Current
            ' The riqigeshi setting picks the header format. "dateandweekday" shows the date and
            ' the weekday name, "onlydate" shows only the date, and any other value shows only the
            ' weekday name.
            If My.Settings.riqigeshi = "dateandweekday" Then
                DataGridView2.Columns.Add("riqi" & index2, Format(bindingrow3.Row("riqi"), "yyyy-MM-dd dddd"))
            ElseIf My.Settings.riqigeshi = "onlydate" Then
                DataGridView2.Columns.Add("riqi" & index2, Format(bindingrow3.Row("riqi"), "yyyy-MM-dd"))
            Else
                DataGridView2.Columns.Add("riqi" & index2, Format(bindingrow3.Row("riqi"), "dddd"))
            End If


            colname = "coltemp" & bindingrow3.Row("idid")

            DataGridView2.Columns("riqi" & index2).DataPropertyName = colname


            bsriqi.MoveNext()
            Application.DoEvents()
        Next

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Hides the grids, progress bar and buttons while sum runs, then shows the label and
        ' returns to the first view.
        Label1.Text = "Building,please wait..."
        Label2.Visible = False


        DataGridView1.Visible = False

        DataGridView2.Visible = False

        ProgressBar1.Visible = False

        Button6.Visible = False

        Button7.Visible = False
        sum()
        Label2.Visible = True
        Label2.Text = "Shifts table"
        Label1.Text = ""
        ' Setting Checked raises CheckedChanged only when the value changes, and that handler
        ' decides which grid is visible.
        Me.RadioButton1.Checked = True


    End Sub


    ''' <summary>
    ''' Only one grid is visible at a time, and its columns are resized to fit once it is shown.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            DataGridView1.Visible = True
            DataGridView2.Visible = False
            DataGridView1.AutoResizeColumns()
        Else
            DataGridView1.Visible = False
            DataGridView2.Visible = True

            DataGridView2.AutoResizeColumns()
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' When macode equals one of the listed values, the trial check is skipped. Otherwise a
        ' trial copy (shiyong) stops here with a message.
        If macode = "3221340161NS082344681111111" Or macode = "3221340161" Or macode = "1262481938..CN13740664003R.6NVHZ1X" Then
        Else
            If shiyong = True Then
                MsgBox("Sorry,this function is not useable in trial edition.Please buy registered edition.")
                Return
            End If
        End If
        Dim dba As New OleDbCommand
        Dim rowv As DataRowView
        Dim index As Integer

        Dim s As String
        Dim s2 As String
        Dim s6 As String
        Dim s3 As String
        Try
            dba.CommandType = CommandType.Text
            If sf2.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
                Return
            End If
            ' An existing target file is moved to the recycle bin first, so SELECT INTO can create
            ' the sheet itself.
            If My.Computer.FileSystem.FileExists(sf2.FileName) Then


                My.Computer.FileSystem.DeleteFile(sf2.FileName, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
            End If


            If Me.RadioButton1.Checked = True Then
                bsmap.MoveFirst()
                s2 = ""
                s3 = ""
                For index = 1 To bsmap.Count
                    rowv = bsmap.Current

                    s = "coltemp" & rowv.Row("idid")

                    ' For a bsmap row with idid 3 and name Day, this adds ", coltemp3 as [Day]",
                    ' so each column header in the sheet is the map name.
                    s2 = s2 & ", " & s & " as [" & rowv.Row("name") & "]"


                    bsmap.MoveNext()
                Next
                ' The first view also exports the rest column of the report table.
                s2 = s2 & ",rest"

                dba.CommandText = "SELECT   riqi as  [date]" & s2 & " INTO   [Excel 8.0;DATABASE=" & sf2.FileName & "].[Sheet1] FROM report"
            Else
                ' With zongzuobiao set to "date", report2 is exported with one column per person,
                ' named after that person. Otherwise it has one column per date, headed in the
                ' same riqigeshi format the grid uses.
                If My.Settings.zongzuobiao = "date" Then

                    bsrenyuan.MoveFirst()
                    s2 = ""
                    s3 = ""
                    For index = 1 To bsrenyuan.Count
                        rowv = bsrenyuan.Current

                        s6 = "coltemp" & rowv.Row("idid")

                        s2 = s2 & ", " & s6 & " as [" & rowv.Row("name") & "]"


                        bsrenyuan.MoveNext()
                    Next
                    dba.CommandText = "SELECT   riqi as  [date]" & s2 & " INTO   [Excel 8.0;DATABASE=" & sf2.FileName & "].[Sheet1] FROM report2"
                Else
                    bsriqi.MoveFirst()
                    s2 = ""
                    s3 = ""
                    For index = 1 To bsriqi.Count
                        rowv = bsriqi.Current


                        s6 = "coltemp" & rowv.Row("idid")
                        If My.Settings.riqigeshi = "dateandweekday" Then
                            s2 = s2 & ", " & s6 & " as [" & Format(rowv.Row("riqi"), "yyyy-MM-dd dddd") & "]"
                        ElseIf My.Settings.riqigeshi = "onlydate" Then
                            s2 = s2 & ", " & s6 & " as [" & Format(rowv.Row("riqi"), "yyyy-MM-dd") & "]"
                        Else
                            s2 = s2 & ", " & s6 & " as [" & Format(rowv.Row("riqi"), "dddd") & "]"
                        End If


                        bsriqi.MoveNext()
                    Next

                    ' In this layout the riqi column holds names, so it is exported with the
                    ' header employee.
                    dba.CommandText = "SELECT   riqi as  employee" & s2 & " INTO   [Excel 8.0;DATABASE=" & sf2.FileName & "].[Sheet1] FROM report2"
                End If
            End If
            ' Errors from the dialog, the file deletion or the export query end up in the Catch
            ' below, which closes the connection and shows them.
            dba.Connection = con
            con.Open()
            dba.ExecuteNonQuery()
            con.Close()
        Catch ex As Exception
            con.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes row heights in both grids, so multi-line cells such as several shift names fit.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DataGridView1.AutoResizeRows()
        DataGridView2.AutoResizeRows()
    End Sub

    Private Sub Button6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Opens Formworktime as a modal dialog, so this form waits until it is closed.
        Formworktime.ShowDialog()
    End Sub
End Class

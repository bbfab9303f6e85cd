''' <summary>
''' Shows a grid of employees against shifts in two grids, one from lxbs and one from lxbsmap, and
''' exports the visible one to an Excel workbook. On load, the code walks bsbanci and then bsmap,
''' building a SELECT that joins jibenxinxi to the matching table on renmingidid. Each
''' binding-source row adds a column named "col" or "colmap" plus its idid. Each grid's generated
''' columns are then replaced by hand-made ones headed by the row's name. A radio button chooses
''' which grid is visible. The export button rebuilds the same column list, using the names as
''' aliases, and runs it as a SELECT INTO against the shared connection con.
''' </summary>
Public Class Formbanshu

    Private Sub Formbanshu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '大表一样，纵向显示的人员，横向是班次
        '要获取班次数量，获取人员数量

        BancimapTableAdapter.Fill(Me.PaibanDataSet.bancimap)
        LxbsmapTableAdapter.Fill(Me.PaibanDataSet.lxbsmap)
        BanciTableAdapter.Fill(PaibanDataSet.banci)


        Dim cmd As New OleDb.OleDbCommand
        Dim da As New OleDb.OleDbDataAdapter
        Dim cb As OleDb.OleDbCommandBuilder
        Dim ds As New DataSet
        Dim ds1 As New DataSet
        Dim drv As DataRowView

        'data gridview 1
        Dim sqlgrid1 As String = "select jibenxinxi.name ,"


        ' With no rows, the column list would end in a bare comma. Leaving here also skips the
        ' second grid and the radio-button setup below.
        If bsbanci.Count = 0 Then
            Exit Sub
        End If

        bsbanci.MoveFirst()
        Dim i As Integer
        ' Each pass adds one column, and only the last one drops the comma. For example, idid 3
        ' then 7 yields "select jibenxinxi.name ,lxbs.col3,lxbs.col7 ".
        For i = 1 To bsbanci.Count
            drv = bsbanci.Current


            If i = bsbanci.Count Then
                sqlgrid1 = sqlgrid1 & "lxbs.col" & drv.Row("idid") & " "
            Else
                sqlgrid1 = sqlgrid1 & "lxbs.col" & drv.Row("idid") & ","
            End If

            bsbanci.MoveNext()
        Next

        sqlgrid1 = sqlgrid1 & " from jibenxinxi ,lxbs where jibenxinxi.idid = lxbs.renmingidid "
        cmd.CommandText = sqlgrid1
        cmd.CommandType = CommandType.Text
        cmd.Connection = con
        da.SelectCommand = cmd
        da.InsertCommand = Nothing
        da.UpdateCommand = Nothing
        da.DeleteCommand = Nothing
        cb = New OleDb.OleDbCommandBuilder(da)

        ds.Tables.Clear()
        con.Open()
        da.Fill(ds, "lxbs")
        con.Close()
        DataGridView1.DataSource = ds
        DataGridView1.DataMember = "lxbs"

        DataGridView1.Columns.Clear()
        DataGridView1.Columns.Add("employee", "employee")
        DataGridView1.Columns("employee").DataPropertyName = "name"
        bsbanci.MoveFirst()
        For i = 1 To bsbanci.Count
            drv = bsbanci.Current


            DataGridView1.Columns.Add("col" & drv.Row("idid"), drv.Row("name"))
            DataGridView1.Columns.Item("col" & drv.Row("idid")).DataPropertyName = "col" & drv.Row("idid")

            bsbanci.MoveNext()
        Next



        'data gridview 2
        Dim sqlgrid2 As String = "select jibenxinxi.name ,"

        ' This is the same empty guard as for bsbanci. Stopping here leaves DataGridView1 filled
        ' but RadioButton1 unchanged.
        If bsmap.Count = 0 Then
            Exit Sub
        End If
        bsmap.MoveFirst()
        '显示班次的name

        For i = 1 To bsmap.Count
            drv = bsmap.Current


            If i = bsmap.Count Then
                sqlgrid2 = sqlgrid2 & "lxbsmap.colmap" & drv.Row("idid") & " "
            Else
                sqlgrid2 = sqlgrid2 & "lxbsmap.colmap" & drv.Row("idid") & ","
            End If

            bsmap.MoveNext()
        Next

        sqlgrid2 = sqlgrid2 & " from jibenxinxi ,lxbsmap where jibenxinxi.idid = lxbsmap.renmingidid "
        cmd.CommandText = sqlgrid2
        cmd.CommandType = CommandType.Text
        cmd.Connection = con
        da.SelectCommand = cmd
        da.InsertCommand = Nothing
        da.UpdateCommand = Nothing
        da.DeleteCommand = Nothing
        cb = New OleDb.OleDbCommandBuilder(da)

        ds1.Tables.Clear()
        con.Open()
        da.Fill(ds1, "lxbsmap")
        con.Close()
        DataGridView2.DataSource = ds1
        DataGridView2.DataMember = "lxbsmap"

        DataGridView2.Columns.Clear()
        DataGridView2.Columns.Add("employee", "employee")
        DataGridView2.Columns("employee").DataPropertyName = "name"
        bsmap.MoveFirst()
        For i = 1 To bsmap.Count
            drv = bsmap.Current


            DataGridView2.Columns.Add("colmap" & drv.Row("idid"), drv.Row("name"))
            DataGridView2.Columns.Item("colmap" & drv.Row("idid")).DataPropertyName = "colmap" & drv.Row("idid")

            bsmap.MoveNext()
        Next


        ' If this changes the state, RadioButton1_CheckedChanged shows DataGridView1 and hides
        ' DataGridView2.
        RadioButton1.Checked = True
    End Sub

    Private Sub BindingSource1_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsbanci.CurrentChanged

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' Only this button's event is handled, so any unchecked state shows the second grid.
        If RadioButton1.Checked Then
            DataGridView1.Visible = True
            DataGridView2.Visible = False
        Else
            DataGridView2.Visible = True
            DataGridView1.Visible = False
        End If
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '导出dgv的信息到excel工作薄

        Dim cim As New OleDb.OleDbCommand
        cim.CommandType = CommandType.Text

        If sf2.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        Else
            ' The export writes to the chosen path, so an existing file is first sent to the
            ' Recycle Bin.
            If My.Computer.FileSystem.FileExists(sf2.FileName) Then
                My.Computer.FileSystem.DeleteFile(sf2.FileName, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)

            End If

            Dim drv As DataRowView


            Dim i As Integer, m As Integer

            Dim s As String = ""

            If RadioButton1.Checked Then


                bsbanci.MoveFirst()
                s = "jibenxinxi.name as employee,"

                ' The loop covers all but the last row, each ending in ", ". The last row is
                ' appended after the loop without a comma. With one row, the loop does not run.
                ' Square brackets are stripped from names so a name cannot close its [alias]
                ' early.
                For i = 1 To bsbanci.Count - 1
                    drv = bsbanci.Current
                    s = s & "lxbs.col" & drv.Row("idid") & " as [" & Replace(Replace(CStr(drv.Row("name")), "[", ""), "]", "") & "], "
                    bsbanci.MoveNext()
                Next

                drv = bsbanci.Current
                s = s & "lxbs.col" & drv.Row("idid") & " as [" & Replace(Replace(CStr(drv.Row("name")), "[", ""), "]", "") & "] "
                ' The bracketed prefix makes the query write its rows into Sheet1 of the chosen
                ' Excel file. The headers come from the aliases, starting with "employee".
                cim.CommandText = "SELECT   " & s & "  INTO   [Excel 8.0;DATABASE=" & sf2.FileName & "].[Sheet1] FROM lxbs,jibenxinxi where lxbs.renmingidid=jibenxinxi.idid"


            Else

                bsmap.MoveFirst()

                s = "jibenxinxi.name as employee,"
                For m = 1 To bsmap.Count - 1
                    drv = bsmap.Current

                    ' This mirrors the lxbs branch, using the "colmap" columns of lxbsmap.
                    s = s & "lxbsmap.colmap" & drv.Row("idid") & " as [" & Replace(Replace(CStr(drv.Row("name")), "[", ""), "]", "") & "], "
                    bsmap.MoveNext()
                Next

                drv = bsmap.Current
                s = s & "lxbsmap.colmap" & drv.Row("idid") & " as [" & Replace(Replace(CStr(drv.Row("name")), "[", ""), "]", "") & "] "
                cim.CommandText = "SELECT   " & s & "  INTO   [Excel 8.0;DATABASE=" & sf2.FileName & "].[Sheet1] FROM lxbsmap,jibenxinxi where lxbsmap.renmingidid=jibenxinxi.idid"


            End If


            cim.Connection = con
            con.Open()
            ' Finally closes con even when the export throws, and the exception still reaches the
            ' caller.
            Try
                cim.ExecuteNonQuery()
            Finally
                con.Close()
            End Try


        End If
    End Sub
End Class

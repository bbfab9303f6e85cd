''' <summary>
''' Edits employee groups in a grid where each row shows a serial number, a group name and one
''' unbound checkbox per employee, while membership is stored in each group's baohanrenyuan text as
''' IDIDs wrapped in "@@". active builds the checkbox columns and ticks from the stored text when
''' the form is shown, and checkall rebuilds them after each save. savebiao and the closing handler
''' turn ticks back into text, reject blank or repeated names, and write the groups table. Moving a
''' group up or down swaps its contents with its neighbour and records both idid values in ididmap.
''' ididsw later swaps those ids inside the rule table. Grid row order is assumed to match zubs
''' order, and checkbox column order to match bs order.
''' </summary>
Public Class Formrenyuanzu

    ''' <summary>
    ''' Column 0 holds the serial number and column 1 the group name, so every column from index 2
    ''' onward is dropped and rebuilt from the employee and group tables.
    ''' </summary>
    Private Sub active()
        Dim drv As DataRowView
        Dim mydrv As paibanDataSet.jibenxinxiRow
        Dim ii As Integer
        If Me.DataGridView1.ColumnCount >= 3 Then
            If ii = 3 Then
                DataGridView1.Columns.Remove(2)
            Else
                ' ColumnCount is read once when the loop starts, so the loop runs ColumnCount - 2
                ' times and each pass removes whatever now sits at index 2. With 5 columns it
                ' removes three and keeps the serial and name columns.
                For ii = 3 To DataGridView1.ColumnCount
                    DataGridView1.Columns.RemoveAt(2)
                Next

            End If
        End If

        bs.MoveFirst()
        ' Adds one checkbox column per employee in bs order and names it after the employee, so
        ' savebiao can find the employee again by name. Employee jj ends up in column jj + 1.
        For ii = 1 To bs.Count
            DataGridView1.Columns.Add(New DataGridViewCheckBoxColumn)
            drv = bs.Current
            mydrv = drv.Row
            DataGridView1.Columns(1 + ii).Name = mydrv.name
            DataGridView1.Columns(1 + ii).Width = 100
            bs.MoveNext()
        Next

        '' Set the information for each row.
        bs.MoveFirst()
        zubs.MoveFirst()
        ' Grid row ii - 1 is taken to show the group at zubs position ii - 1, so both are walked
        ' in step.
        For ii = 1 To zubs.Count
            bs.MoveFirst()
            For jj = 1 To bs.Count
                drv = bs.Current
                mydrv = drv.Row
                Dim drv1 As DataRowView
                Dim mydrv1 As paibanDataSet.renyuanzuRow
                drv1 = zubs.Current
                mydrv1 = drv1.Row
                ' Delimiters on both sides keep ID 1 from matching inside "@@12@@". With
                ' baohanrenyuan "@@4@@9@@", only employees 4 and 9 get ticks in this row.
                If mydrv1.baohanrenyuan.Contains("@@" & mydrv.IDID & "@@") Then
                    Me.DataGridView1.Rows(ii - 1).Cells(jj + 1).Value = True
                End If

                bs.MoveNext()
            Next
            zubs.MoveNext()
        Next
        RedoSerialNo()
    End Sub

    Private Sub Formrenyuanzu_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Repeats savebiao's checks and writes without any message. A blank or repeated group name
    ''' only skips the save, and nothing here cancels the close.
    ''' </summary>
    Private Sub Formrenyuanzu_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        For ii = 1 To Me.DataGridView1.Rows.Count
            For jj = 1 To Me.DataGridView1.ColumnCount
                If Trim(Me.DataGridView1.Rows(ii - 1).Cells(1).Value.ToString) = "" Then

                    Exit Sub
                End If
            Next
        Next
        zubs.MoveFirst()
        For ii = 1 To Me.DataGridView1.Rows.Count
            Dim drv1 As DataRowView
            Dim mydrv1 As paibanDataSet.renyuanzuRow
            drv1 = zubs.Current
            mydrv1 = drv1.Row
            ' Each group's text starts at "@@", and every ticked column adds that employee's IDID
            ' followed by "@@". Ticks for IDs 4 and 9 give "@@4@@9@@", and a row with no ticks
            ' gives "@@".
            mydrv1.baohanrenyuan = "@@"
            For jj = 3 To Me.DataGridView1.ColumnCount
                If DataGridView1.Rows(ii - 1).Cells(jj - 1).Value = True Then

                    ' The column name is the only link from a checkbox back to its employee, so
                    ' the employee row is located by name in bs.
                    bs.Position = bs.Find("name", DataGridView1.Columns(jj - 1).Name)
                    Dim drv As DataRowView
                    drv = bs.Current
                    mydrv1.baohanrenyuan = mydrv1.baohanrenyuan & drv.Row("IDID") & "@@"
                End If
            Next
            zubs.MoveNext()
        Next
        ' Sorting a copy of the names puts equal names side by side. For example, {"B","A","B"}
        ' sorts to {"A","B","B"}, and the check stops at index 1.
        Dim aa(zubs.Count - 1) As String
        For ii = 1 To zubs.Count

            aa(ii - 1) = Me.DataGridView1.Rows(ii - 1).Cells(1).Value
        Next
        Array.Sort(aa)
        If zubs.Count >= 2 Then
            For ii = 0 To zubs.Count - 2
                If aa(ii) = aa(ii + 1) Then
                    Exit Sub
                End If
            Next
        End If
        ' The groups are stored before ididsw rewrites the rules that refer to them by idid.
        Me.RenyuanzuTableAdapter.Update(Me.PaibanDataSet.renyuanzu)
        ididsw()
    End Sub

    ''' <summary>
    ''' All four tables are filled before the grid is used. An ididmapindex of -1 means no group
    ''' swaps are waiting to be applied to the rules.
    ''' </summary>
    Private Sub Formrenyuanzu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.PaichutiaojianTableAdapter.Fill(Me.PaibanDataSet.paichutiaojian)
        Me.RenyuanzulinshiTableAdapter.Fill(Me.PaibanDataSet.renyuanzulinshi)
        Me.JibenxinxiTableAdapter.Fill(Me.PaibanDataSet.jibenxinxi)
        Me.RenyuanzuTableAdapter.Fill(Me.PaibanDataSet.renyuanzu)
        value_not = True
        ididmapindex = -1
        If DataGridView1.CurrentRow Is Nothing Then
            ' a is the Copy Row buffer, one "0" or "1" per checkbox column. It is seeded with "0"
            ' for every employee so Paste Row before any Copy clears the row.
            ReDim a(bs.Count)
            a(0) = "0"
        Else
            ' The cell count minus the serial and name cells gives the number of checkbox columns,
            ' and each of these gets a "0".
            ReDim a(DataGridView1.CurrentRow.Cells.Count)
            For jj = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                a(jj - 1) = "0"
            Next
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' savebiao shows a message for each rejected case.
        savebiao()
        ' A refused save leaves the groups' edits pending; their rules are rewritten only once
        ' the groups are stored.
        If PaibanDataSet.renyuanzu.GetChanges IsNot Nothing Then Exit Sub
        ' Pending id swaps are applied to the rules only after the groups have been stored, and
        ' then moving is allowed again.
        ididsw()
        Button5.Enabled = True
        Button6.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes each row's 1-based position into column 0. It runs after rows are added or removed,
    ''' so the numbers stay without gaps.
    ''' </summary>
    Private Sub RedoSerialNo()
        For ii = 0 To DataGridView1.RowCount - 1
            DataGridView1.Item(0, ii).Value = (ii + 1)
        Next

    End Sub


    Private Sub DataGridView1_CellMouseClick(ByVal sender As System.Object, _
         ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
         Handles DataGridView1.CellMouseClick


    End Sub

    Private Sub DataGridView1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyUp
        ' A single selected cell is left to the grid's own checkbox toggling, and only multi-cell
        ' selections are handled here.
        If DataGridView1.SelectedCells.Count = 1 Then
            Exit Sub
        End If
        Dim kc As String = e.KeyValue.ToString
        ' Key value 32 is Space, which clears the selected checkboxes, and 18 is Alt, which ticks
        ' them. The column type test leaves the serial and name cells untouched.
        If kc = "32" Then
            For Each cell As DataGridViewCell In DataGridView1.SelectedCells
                If DataGridView1.Columns(cell.ColumnIndex).GetType.ToString = "System.Windows.Forms.DataGridViewCheckBoxColumn" Then cell.Value = False
            Next
            DataGridView1.CurrentCell = Nothing
        ElseIf kc = "18" Then
            For Each cell As DataGridViewCell In DataGridView1.SelectedCells
                If DataGridView1.Columns(cell.ColumnIndex).GetType.ToString = "System.Windows.Forms.DataGridViewCheckBoxColumn" Then cell.Value = True
            Next
            DataGridView1.CurrentCell = Nothing
        End If

    End Sub
    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, _
 ByVal e As DataGridViewRowsAddedEventArgs) _
 Handles DataGridView1.RowsAdded
        RedoSerialNo()
    End Sub
    Private Sub DataGridView1_RowsRemoved(ByVal sender As Object, _
    ByVal e As DataGridViewRowsRemovedEventArgs) _
    Handles DataGridView1.RowsRemoved
        RedoSerialNo()
    End Sub
    ''' <summary>
    ''' Performs the same rebuild as active but with 50-pixel columns. savebiao calls it after
    ''' reloading the groups, because the unbound ticks must be redrawn from the stored text.
    ''' </summary>
    Private Sub checkall()
        Dim drv As DataRowView
        Dim mydrv As paibanDataSet.jibenxinxiRow
        Dim ii As Integer
        If Me.DataGridView1.ColumnCount >= 3 Then
            If ii = 3 Then
                DataGridView1.Columns.Remove(2)
            Else
                For ii = 3 To DataGridView1.ColumnCount
                    DataGridView1.Columns.RemoveAt(2)
                Next

            End If
        End If

        bs.MoveFirst()
        For ii = 1 To bs.Count
            DataGridView1.Columns.Add(New DataGridViewCheckBoxColumn)
            drv = bs.Current
            mydrv = drv.Row
            DataGridView1.Columns(1 + ii).Name = mydrv.name
            DataGridView1.Columns(1 + ii).Width = 50
            bs.MoveNext()
        Next


        bs.MoveFirst()
        zubs.MoveFirst()
        For ii = 1 To zubs.Count
            bs.MoveFirst()
            For jj = 1 To bs.Count
                drv = bs.Current
                mydrv = drv.Row
                Dim drv1 As DataRowView
                Dim mydrv1 As paibanDataSet.renyuanzuRow
                drv1 = zubs.Current
                mydrv1 = drv1.Row
                If mydrv1.baohanrenyuan.Contains("@@" & mydrv.IDID & "@@") Then
                    Me.DataGridView1.Rows(ii - 1).Cells(jj + 1).Value = True
                End If

                bs.MoveNext()
            Next
            zubs.MoveNext()
        Next
        RedoSerialNo()
    End Sub
    Private Sub savebiao()
        For ii = 1 To Me.DataGridView1.Rows.Count
            For jj = 1 To Me.DataGridView1.ColumnCount
                ' A blank group name stops the save before any membership text is rewritten.
                If Trim(Me.DataGridView1.Rows(ii - 1).Cells(1).Value.ToString) = "" Then
                    MsgBox("Employee_collectionname is not finished,please check.")
                    Exit Sub
                End If
            Next
        Next
        zubs.MoveFirst()
        For ii = 1 To Me.DataGridView1.Rows.Count
            Dim drv As DataRowView
            Dim mydrv As paibanDataSet.renyuanzuRow
            drv = zubs.Current
            mydrv = drv.Row
            ' Membership text is rewritten before the name check below. A rejected save therefore
            ' leaves the rows changed in the dataset, which Button1 detects through GetChanges.
            mydrv.baohanrenyuan = "@@"
            For jj = 3 To Me.DataGridView1.ColumnCount
                If DataGridView1.Rows(ii - 1).Cells(jj - 1).Value = True Then

                    bs.Position = bs.Find("name", DataGridView1.Columns(jj - 1).Name)
                    Dim drv1 As DataRowView
                    drv1 = bs.Current
                    mydrv.baohanrenyuan = mydrv.baohanrenyuan & drv1.Row("IDID") & "@@"
                End If
            Next
            zubs.MoveNext()
        Next
        Dim xx(zubs.Count - 1) As String
        For ii = 1 To zubs.Count

            xx(ii - 1) = Me.DataGridView1.Rows(ii - 1).Cells(1).Value
        Next
        Array.Sort(xx)
        If zubs.Count >= 2 Then
            For ii = 0 To zubs.Count - 2
                If xx(ii) = xx(ii + 1) Then
                    MsgBox("The name is repeated,please check.")
                    Exit Sub
                End If
            Next
        End If

        ' After the write the groups are reloaded, and checkall rebuilds the checkbox columns and
        ' ticks from the stored text.
        Me.RenyuanzuTableAdapter.Update(Me.PaibanDataSet.renyuanzu)
        Me.RenyuanzuTableAdapter.Fill(Me.PaibanDataSet.renyuanzu)
        checkall()

    End Sub
    Private Sub CBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub Formrenyuanzu_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Builds the checkbox columns once the form is shown, after Load has filled the tables.
        active()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Adds an empty group row. Moving up and down stays disabled until a Button1 save goes
        ' through.
        zubs.AddNew()
        Button5.Enabled = False
        Button6.Enabled = False

    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Only whole rows selected through the row header count here.
        If DataGridView1.SelectedRows.Count = 0 Then
            MsgBox("Please select a employee_collection by click the left of row,Ctrl,Shift and mouse multiselect is workable,and then delete the row by click the delete button or key.", MsgBoxStyle.OkOnly, "Delete employee_collection")
            Exit Sub
        End If
        If MsgBox("Are you sure to delete employee_collection?", MsgBoxStyle.YesNo, "Delete employee_collection") = MsgBoxResult.No Then Exit Sub
        ' Removing a bound grid row removes its group from zubs. The deletion reaches the database
        ' at the next save.
        For Each Rows As DataGridViewRow In DataGridView1.SelectedRows
            DataGridView1.Rows.Remove(Rows)
        Next

    End Sub

    Private Sub Button3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseEnter

        ' Turning the tooltip off and on again resets it so it can show again on the next hover.
        ToolTip1.Active = False
        ToolTip1.Active = True

    End Sub

    ''' <summary>
    ''' Moves the current group up one place by swapping its name, members and suoshutaizhan with
    ''' the group above. Each row keeps its own idid, so the pair of ids is recorded for ididsw. For
    ''' example, if the group with idid 8 moves above the group with idid 5, the pair (8, 5) is
    ''' stored.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim grid As Boolean(), gr As Boolean()
        Dim drv As DataRowView
        Dim r1, r2 As DataGridViewRow

        Dim xx(2), yy(2) As Object

        ReDim grid(bs.Count - 1)
        ReDim gr(bs.Count - 1)
        If zubs.Count = 0 Then
            Exit Sub
        End If
        ' The top row has nothing above it to swap with.
        If zubs.Position = 0 Then
            Exit Sub
        End If
        drv = zubs.Current
        xx(0) = drv.Row("name")
        xx(1) = drv.Row("baohanrenyuan")
        xx(2) = drv.Row("suoshutaizhan")

        ' Each move takes the next ididmap slot, so repeated moves are applied to the rules in the
        ' order they were made.
        ididmapindex = ididmapindex + 1

        ididmap(ididmapindex, 0) = drv.Row("idid")

        ' r1 and r2 depend on the bound grid's current row following the zubs position as it
        ' moves.
        r1 = DataGridView1.CurrentRow
        zubs.MovePrevious()
        drv = zubs.Current
        yy(0) = drv.Row("name")
        yy(1) = drv.Row("baohanrenyuan")
        yy(2) = drv.Row("suoshutaizhan")
        ididmap(ididmapindex, 1) = drv.Row("idid")
        drv.Row("name") = xx(0)
        drv.Row("baohanrenyuan") = xx(1)
        drv.Row("suoshutaizhan") = xx(2)
        r2 = DataGridView1.CurrentRow
        zubs.MoveNext()
        drv = zubs.Current
        drv.Row("name") = yy(0)
        drv.Row("baohanrenyuan") = yy(1)
        drv.Row("suoshutaizhan") = yy(2)
        ' The tick cells are unbound and do not follow the data swap, so both rows' ticks are
        ' copied first and then written back crossed.
        For ii = 1 To bs.Count
            grid(ii - 1) = r1.Cells(ii + 1).Value
            gr(ii - 1) = r2.Cells(ii + 1).Value
        Next
        For ii = 1 To bs.Count
            r1.Cells(ii + 1).Value = gr(ii - 1)
            r2.Cells(ii + 1).Value = grid(ii - 1)
        Next
        zubs.EndEdit()
        ' Returning to the upper position keeps the moved group selected.
        zubs.MovePrevious()

    End Sub

    ''' <summary>
    ''' Mirrors Button5 but swaps with the group below, and stops on the last row.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim grid As Boolean(), gr As Boolean()
        Dim drv As DataRowView
        Dim r1, r2 As DataGridViewRow
        Dim xx(2), yy(2) As Object

        ReDim grid(bs.Count - 1)
        ReDim gr(bs.Count - 1)

        If zubs.Count = 0 Then
            Exit Sub
        End If
        If zubs.Position = zubs.Count - 1 Then
            Exit Sub
        End If
        drv = zubs.Current
        xx(0) = drv.Row("name")
        xx(1) = drv.Row("baohanrenyuan")
        xx(2) = drv.Row("suoshutaizhan")

        ididmapindex = ididmapindex + 1
        ididmap(ididmapindex, 0) = drv.Row("idid")
        r1 = DataGridView1.CurrentRow
        zubs.MoveNext()
        drv = zubs.Current
        yy(0) = drv.Row("name")
        yy(1) = drv.Row("baohanrenyuan")
        yy(2) = drv.Row("suoshutaizhan")
        ididmap(ididmapindex, 1) = drv.Row("idid")
        drv.Row("name") = xx(0)
        drv.Row("baohanrenyuan") = xx(1)
        drv.Row("suoshutaizhan") = xx(2)
        r2 = DataGridView1.CurrentRow
        zubs.MovePrevious()
        drv = zubs.Current
        drv.Row("name") = yy(0)
        drv.Row("baohanrenyuan") = yy(1)
        drv.Row("suoshutaizhan") = yy(2)
        For ii = 1 To bs.Count
            grid(ii - 1) = r1.Cells(ii + 1).Value
            gr(ii - 1) = r2.Cells(ii + 1).Value
        Next
        For ii = 1 To bs.Count
            r1.Cells(ii + 1).Value = gr(ii - 1)
            r2.Cells(ii + 1).Value = grid(ii - 1)
        Next
        zubs.EndEdit()
        ' Moving forward again leaves the moved group selected at its new, lower position.
        zubs.MoveNext()


    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Closing goes through the FormClosing handler, which tries a silent save.
        Me.Close()
    End Sub

    ''' <summary>
    ''' A rule whose xuandingrenyuanzu is True names groups by idid in renyuanidid. After swaps,
    ''' those ids must be exchanged so each rule still points at the same group contents.
    ''' </summary>
    Private Sub ididsw()
        If ididmapindex <> -1 Then
            Me.PaichutiaojianTableAdapter.Fill(Me.PaibanDataSet.paichutiaojian)
            bsrule.MoveFirst()
            For ii = 1 To bsrule.Count
                Dim drv10 As DataRowView
                drv10 = bsrule.Current
                For jj = 0 To ididmapindex
                    If drv10.Row("xuandingrenyuanzu") = True Then
                        ' A direct replace would merge both ids into one, so one id is first
                        ' parked as "@temp@". With pair (8, 5), "@8@" becomes "@5@" and "@5@"
                        ' becomes "@8@".
                        drv10.Row("renyuanidid") = drv10.Row("renyuanidid").ToString.Replace("@" & ididmap(jj, 0) & "@", "@temp@")
                        drv10.Row("renyuanidid") = drv10.Row("renyuanidid").ToString.Replace("@" & ididmap(jj, 1) & "@", "@" & ididmap(jj, 0) & "@")
                        drv10.Row("renyuanidid") = drv10.Row("renyuanidid").ToString.Replace("@temp@", "@" & ididmap(jj, 1) & "@")
                    End If
                Next
                bsrule.MoveNext()
            Next
            PaichutiaojianTableAdapter.Update(PaibanDataSet.paichutiaojian)
            PaichutiaojianTableAdapter.Fill(PaibanDataSet.paichutiaojian)
            ' Resetting the index to -1 means the same swaps are not applied again at the next
            ' save.
            ididmapindex = -1
        End If

    End Sub

    Private Sub SecectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecectToolStripMenuItem.Click
        ' EndEdit commits any open checkbox edit before the cells are changed. Cells from index 2
        ' onward are the employee columns, and an exception such as having no current row is
        ' ignored.
        Try
            DataGridView1.EndEdit()
            For jj = 1 To Me.DataGridView1.CurrentRow.Cells.Count - 2
                Me.DataGridView1.CurrentRow.Cells(jj + 1).Value = True
            Next jj
            DataGridView1.EndEdit()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub SelectNoneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectNoneToolStripMenuItem.Click
        Try
            DataGridView1.EndEdit()
            For jj = 1 To Me.DataGridView1.CurrentRow.Cells.Count - 2
                Me.DataGridView1.CurrentRow.Cells(jj + 1).Value = False
            Next jj
            DataGridView1.EndEdit()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub InvertSelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvertSelectionToolStripMenuItem.Click
        Try
            DataGridView1.EndEdit()
            For jj = 1 To Me.DataGridView1.CurrentRow.Cells.Count - 2
                ' Any value other than False is treated as ticked and turned off.
                If Me.DataGridView1.CurrentRow.Cells(jj + 1).Value = False Then
                    Me.DataGridView1.CurrentRow.Cells(jj + 1).Value = True
                Else
                    Me.DataGridView1.CurrentRow.Cells(jj + 1).Value = False
                End If
            Next jj
            DataGridView1.EndEdit()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores "0" or "1" per checkbox column of the current row, by column position, for Paste Row.
    ''' </summary>
    Private Sub CopyRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyRowToolStripMenuItem.Click
        Try
            DataGridView1.EndEdit()
            ReDim a(DataGridView1.CurrentRow.Cells.Count)
            For jj = 1 To Me.DataGridView1.CurrentRow.Cells.Count - 2
                If Me.DataGridView1.CurrentRow.Cells(jj + 1).Value = False Then
                    a(jj - 1) = "0"
                Else
                    a(jj - 1) = "1"
                End If
            Next jj
            DataGridView1.EndEdit()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the buffer back by column position, so "0" clears a tick and any other value sets
    ''' one.
    ''' </summary>
    Private Sub PasteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteRowToolStripMenuItem.Click
        DataGridView1.EndEdit()
        Try
            For jj = 1 To Me.DataGridView1.CurrentRow.Cells.Count - 2
                If a(jj - 1) = "0" Then
                    Me.DataGridView1.CurrentRow.Cells(jj + 1).Value = False
                Else
                    Me.DataGridView1.CurrentRow.Cells(jj + 1).Value = True
                End If
            Next jj
        Catch ex As Exception
        End Try

        DataGridView1.EndEdit()
    End Sub
End Class

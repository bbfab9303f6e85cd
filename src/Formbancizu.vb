' Edits shift groups: each group is a grid row, and each shift gets its own checkbox column, added
' at load time. A group's ticked shifts are kept in its membership string. On show, the ticks are
' set from each group's string. On save or close, the strings are rebuilt from the ticks, names
' are checked for blanks and duplicates, and the group table is written back. Moving a group up or
' down swaps its fields with a neighbour and records the two row ids; after a save, ididsw replays
' those pairs on the rule table so rules naming group ids follow the moved content. A form-level
' array acts as a one-row clipboard for checkbox states.
Imports System.Windows.Forms

Public Class Formbancizu

    Private Sub Formbancizu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Once disposed, this form instance cannot be shown again, so each opening needs a new
        ' instance.
        Me.Dispose()
    End Sub

    Private Sub Formbancizu_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Ticking waits for Shown, after Load has added the checkbox columns and the grid holds
        ' its rows.
        active()
    End Sub

    ''' <summary>
    ''' Assumes grid row i-1 is the i-th group in zubs order and that column j+1 is the j-th shift
    ''' in bs order, which is the order Load added the columns in. It only sets ticks: a box already
    ''' ticked stays ticked even if its id is absent from the string.
    ''' </summary>
    Private Sub active()
        zubs.MoveFirst()
        For i As Integer = 1 To zubs.Count
            ' bs is rewound for every group because the inner walk leaves it at the last shift.
            bs.MoveFirst()
            For j As Integer = 1 To bs.Count
                Dim bsJ As DataRowView = bs.Current
                Dim b As paibanDataSet.banciRow = bsJ.Row
                Dim zsJ As DataRowView = zubs.Current
                Dim z As paibanDataSet.bancizuRow = zsJ.Row
                ' A failing statement is skipped and the loop carries on.
                On Error Resume Next
                ' Membership is stored as "@@" followed by each id and "@@", for example
                ' "@@1@@11@@". Searching with both delimiters keeps id 1 from matching inside
                ' "@@11@@". An empty membership field reads as "" and ticks nothing.
                If z("baohanbanci").ToString.Contains("@@" & b.idid & "@@") Then
                    ' The offset of 1 skips the serial and name columns, so shift 1 lands in
                    ' column 2.
                    DataGridView1.Rows(i - 1).Cells(j + 1).Value = True


                End If
                bs.MoveNext()
            Next

            zubs.MoveNext()
        Next

    End Sub
    ''' <summary>
    ''' Runs the same rebuild and checks as Button1 but without messages. A failed check skips the
    ''' save without cancelling the close.
    ''' </summary>
    Private Sub Formbancizu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' A blank name in any row abandons the save. The inner loop repeats the same name test
        ' once per column.
        For i As Integer = 1 To DataGridView1.Rows.Count
            For j As Integer = 1 To DataGridView1.ColumnCount
                If Trim(DataGridView1.Rows(i - 1).Cells(1).Value.ToString) = "" Then
                    Exit Sub

                End If
            Next
        Next

        zubs.MoveFirst()
        For i As Integer = 1 To DataGridView1.Rows.Count
            Dim zsJ As DataRowView = zubs.Current
            Dim z As paibanDataSet.bancizuRow = zsJ.Row
            ' Each string restarts as "@@" and gains an id plus "@@" per ticked column; ticks on
            ' shifts with idid 3 and 7 give "@@3@@7@@".
            z.baohanbanci = ("@@")
            For j As Integer = 3 To DataGridView1.ColumnCount
                If DataGridView1.Rows(i - 1).Cells(j - 1).Value = True Then

                    ' Shifts are found by column name, which Load set to the shift's name. Find
                    ' returns the first match, so two shifts sharing a name both resolve to the
                    ' first one's id.
                    bs.Position() = bs.Find("name", DataGridView1.Columns(j - 1).Name)
                    Dim bsJ2 As DataRowView = bs.Current
                    z.baohanbanci = (z.baohanbanci & bsJ2.Row("idid") & "@@")


                End If
            Next
            zubs.MoveNext()
        Next
        ' Duplicate names are found by sorting a copy and comparing neighbours; for example,
        ' "B","A","B" sorts to "A","B","B" and indexes 1 and 2 match. The membership strings were
        ' already rewritten above, so a refused save still leaves them changed in memory.
        Dim aa(zubs.Count - 1) As String
        For i As Integer = 1 To zubs.Count
            aa(i - 1) = DataGridView1.Rows(i - 1).Cells(1).Value
        Next
        Array.Sort(aa)
        If zubs.Count >= 2 Then
            For i As Integer = 0 To zubs.Count - 2
                If aa(i) = aa(i + 1) Then
                    Exit Sub
                End If
            Next
        End If
        ' ididsw runs only after the groups are written, so the rule ids are remapped to match the
        ' stored group rows.
        BancizuTableAdapter.Update(PaibanDataSet.bancizu)
        ididsw()
    End Sub

    Private Sub Formbancizu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.PaichutiaojianTableAdapter.Fill(Me.PaibanDataSet.paichutiaojian)
        Me.BanciTableAdapter.Fill(Me.PaibanDataSet.banci)
        Me.BancizuTableAdapter.Fill(Me.PaibanDataSet.bancizu)
        ' -1 means no group swaps have been recorded yet.
        ididmapindex = -1
        For i = 1 To bs.Count
            Me.DataGridView1.Columns.Add(New DataGridViewCheckBoxColumn)
            Dim bsJ As DataRowView = bs.Current
            Dim bj As paibanDataSet.banciRow = bsJ.Row
            ' i starts at 1, so shift columns begin at index 2, after the serial and name columns.
            ' The column name carries the shift name, which the save code uses to find the shift
            ' again.
            DataGridView1.Columns(1 + i).Name = bj.name
            DataGridView1.Columns(1 + i).Width = 100
            bs.MoveNext()
        Next
        ' The clipboard array a starts all False. Cells.Count includes the two leading columns, so
        ' a is larger than the number of checkbox columns.
        If DataGridView1.CurrentRow Is Nothing = True Then
            ReDim a(bs.Count)
            a(0) = CType("0", Boolean)
        Else
            ReDim a(DataGridView1.CurrentRow.Cells.Count)
            For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                a(i - 1) = CType("0", Boolean)
            Next
        End If
    End Sub

    Private Sub RedoSerialNo()
        For i As Integer = 0 To DataGridView1.RowCount - 1
            ' Column 0 shows a 1-based serial number, rebuilt whenever rows are added or removed.
            DataGridView1(0, i).Value = i + 1
        Next

    End Sub

    Private Sub DataGridView1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyUp
        ' With exactly one cell selected nothing happens. Otherwise, key 32 (space) unticks every
        ' selected checkbox cell and Alt ticks them.
        Select Case DataGridView1.SelectedCells.Count
            Case Is = 1
                Exit Sub
            Case Else
                Dim ip As String = e.KeyValue.ToString
                Select Case ip
                    Case Is = "32"

                        For Each a As DataGridViewCell In DataGridView1.SelectedCells

                            ' Comparing the column's full type name limits the change to checkbox
                            ' columns, so serial and name cells are left alone.
                            If DataGridView1.Columns(a.ColumnIndex).GetType.ToString() = "System.Windows.Forms.DataGridViewCheckBoxColumn" Then
                                a.Value = False
                            End If
                        Next
                        DataGridView1.CurrentCell() = Nothing
                    Case Is = "18" '18 is alt key
                        For Each a As DataGridViewCell In DataGridView1.SelectedCells
                            If DataGridView1.Columns(a.ColumnIndex).GetType.ToString() = "System.Windows.Forms.DataGridViewCheckBoxColumn" Then
                                a.Value = True
                            End If
                        Next
                        DataGridView1.CurrentCell() = Nothing
                End Select
        End Select
    End Sub
    Private Sub DataGridView1_RowLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowLeave

    End Sub

    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        RedoSerialNo()
    End Sub

    Private Sub DataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
        RedoSerialNo()
    End Sub

    ''' <summary>
    ''' Explicit save: validates with messages, rebuilds the strings, writes the groups, then
    ''' refreshes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        For i As Integer = 1 To DataGridView1.Rows.Count
            For j As Integer = 1 To DataGridView1.ColumnCount
                If Trim(DataGridView1.Rows(i - 1).Cells(1).Value.ToString) = "" Then
                    MsgBox("Some content is empty .！")
                    Exit Sub

                End If
            Next
        Next

        ' The rebuild pairs grid row i-1 with the zubs row at the same position, so the grid order
        ' must match the binding order.
        zubs.MoveFirst()
        For i As Integer = 1 To DataGridView1.Rows.Count
            Dim zsJ As DataRowView = zubs.Current
            Dim z As paibanDataSet.bancizuRow = zsJ.Row
            z.baohanbanci = ("@@")
            For j As Integer = 3 To DataGridView1.ColumnCount
                If DataGridView1.Rows(i - 1).Cells(j - 1).Value = True Then

                    bs.Position() = bs.Find("name", DataGridView1.Columns(j - 1).Name)
                    Dim bsJ2 As DataRowView = bs.Current
                    z.baohanbanci = (z.baohanbanci & bsJ2.Row("idid") & "@@")


                End If
            Next
            zubs.MoveNext()
        Next
        Dim aa(zubs.Count - 1) As String
        For i As Integer = 1 To zubs.Count
            aa(i - 1) = DataGridView1.Rows(i - 1).Cells(1).Value
        Next
        Array.Sort(aa)
        If zubs.Count >= 2 Then
            For i As Integer = 0 To zubs.Count - 2
                If aa(i) = aa(i + 1) Then
                    MsgBox("The name is repeated.")
                    Exit Sub
                End If
            Next
        End If
        ' After the write, changes are accepted and the group table is refilled. Rules are then
        ' remapped, and ticks are redrawn from the reloaded strings.
        BancizuTableAdapter.Update(PaibanDataSet.bancizu)
        PaibanDataSet.AcceptChanges()
        BancizuTableAdapter.Fill(PaibanDataSet.bancizu)
        ididsw()
        active()
        ' Re-enables the move buttons that Button2 turns off.
        Button5.Enabled = True
        Button6.Enabled = True

    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        zubs.AddNew()

        ' Moving stays unavailable from adding a group until Button1 completes a save.
        Button5.Enabled = False
        Button6.Enabled = False
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If DataGridView1.SelectedRows.Count = 0 Then
            MsgBox("Please select a shift_collection by click the left of row,Ctrl,Shift and mouse multiselect is workable,and then delete the row by click the delete button or key.", MsgBoxStyle.OkOnly, "delete employee_collection")
            Exit Sub
        End If
        If MsgBox("Are you sure to delete the shift_collection？", MsgBoxStyle.YesNo, "delete shift_collection") = MsgBoxResult.No Then Exit Sub
        For Each a As DataGridViewRow In DataGridView1.SelectedRows
            ' Each removal raises RowsRemoved, which renumbers the remaining rows.
            DataGridView1.Rows.Remove(a)
        Next
    End Sub


    Private Sub Button3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseEnter
        ' Switching the tooltip off and on again resets it, so it shows on every mouse entry.
        ToolTip1.Active = False
        ToolTip1.Active = True
    End Sub

    ''' <summary>
    ''' Moves the current group up by swapping its name, ID and membership with the previous row,
    ''' while each row keeps its own idid. Position 0 has nothing above it, so it exits.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim a(bs.Count - 1), b(bs.Count - 1) As Boolean, index1(2), index2(2) As Object
        If zubs.Count = 0 Then Exit Sub
        If zubs.Position = 0 Then Exit Sub
        Dim zsJ As DataRowView = zubs.Current
        index1(0) = zsJ.Row("bancizumingcheng")
        index1(1) = zsJ.Row("bancizuID")
        index1(2) = zsJ.Row("baohanbanci")
        ' Each swap appends one (moved row idid, neighbour idid) pair; pairs accumulate across
        ' moves until ididsw replays them and resets the index.
        ididmapindex = ididmapindex + 1
        ididmap(ididmapindex, 0) = zsJ.Row("idid")
        ' dgr2 is taken after MovePrevious, which relies on the grid's current row following the
        ' binding source.
        Dim dgr1 As DataGridViewRow = DataGridView1.CurrentRow
        zubs.MovePrevious()
        zsJ = zubs.Current
        index2(0) = zsJ.Row("bancizumingcheng")
        index2(1) = zsJ.Row("bancizuID")
        index2(2) = zsJ.Row("baohanbanci")
        ididmap(ididmapindex, 1) = zsJ.Row("idid")
        zsJ.Row("bancizumingcheng") = index1(0)
        zsJ.Row("bancizuID") = index1(1)
        zsJ.Row("baohanbanci") = index1(2)
        Dim dgr2 As DataGridViewRow = DataGridView1.CurrentRow
        zubs.MoveNext()
        zsJ = zubs.Current
        zsJ.Row("bancizumingcheng") = index2(0)
        zsJ.Row("bancizuID") = index2(1)
        zsJ.Row("baohanbanci") = index2(2)

        ' The checkbox cells are not part of the row's fields, so they are swapped by hand across
        ' the bs.Count columns starting at index 2.
        For i As Integer = 1 To bs.Count
            a(i - 1) = dgr1.Cells(i + 1).Value
            b(i - 1) = dgr2.Cells(i + 1).Value
        Next
        For i As Integer = 1 To bs.Count
            dgr1.Cells(i + 1).Value = b(i - 1)
            dgr2.Cells(i + 1).Value = a(i - 1)
        Next
        zubs.EndEdit()
        ' Moving back leaves the selection on the moved group at its new, higher place.
        zubs.MovePrevious()
    End Sub

    ''' <summary>
    ''' Mirror of Button5: swaps with the next row and refuses at the last position.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim a(bs.Count - 1), b(bs.Count - 1) As Boolean, index1(2), index2(2) As Object
        If zubs.Count = 0 Then Exit Sub
        If zubs.Position = zubs.Count - 1 Then Exit Sub
        Dim zsJ As DataRowView = zubs.Current
        index1(0) = zsJ.Row("bancizumingcheng")
        index1(1) = zsJ.Row("bancizuID")
        index1(2) = zsJ.Row("baohanbanci")
        ididmapindex = ididmapindex + 1
        ididmap(ididmapindex, 0) = zsJ.Row("idid")
        Dim dgr1 As DataGridViewRow = DataGridView1.CurrentRow
        zubs.MoveNext()
        zsJ = zubs.Current
        index2(0) = zsJ.Row("bancizumingcheng")
        index2(1) = zsJ.Row("bancizuID")
        index2(2) = zsJ.Row("baohanbanci")
        ididmap(ididmapindex, 1) = zsJ.Row("idid")
        zsJ.Row("bancizumingcheng") = index1(0)
        zsJ.Row("bancizuID") = index1(1)
        zsJ.Row("baohanbanci") = index1(2)
        Dim dgr2 As DataGridViewRow = DataGridView1.CurrentRow
        zubs.MovePrevious()
        zsJ = zubs.Current
        zsJ.Row("bancizumingcheng") = index2(0)
        zsJ.Row("bancizuID") = index2(1)
        zsJ.Row("baohanbanci") = index2(2)

        For i As Integer = 1 To bs.Count
            a(i - 1) = dgr1.Cells(i + 1).Value
            b(i - 1) = dgr2.Cells(i + 1).Value
        Next
        For i As Integer = 1 To bs.Count
            dgr1.Cells(i + 1).Value = b(i - 1)
            dgr2.Cells(i + 1).Value = a(i - 1)
        Next
        zubs.EndEdit()
        ' Leaves the selection on the moved group one row lower.
        zubs.MoveNext()
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        Close()
    End Sub

    Private Sub ididsw()

        ' Without recorded swaps, no rule reload or write happens.
        If ididmapindex = -1 Then
            Exit Sub
        End If
        ' The rules are reloaded so the replacements start from the stored values.
        Me.PaichutiaojianTableAdapter.Fill(Me.PaibanDataSet.paichutiaojian)
        bsrule.MoveFirst()

        For i As Integer = 1 To bsrule.Count

            Dim brJ As DataRowView = bsrule.Current
            For j As Integer = 0 To ididmapindex
                If brJ.Row("xuandingbancizu") = True Then
                    brJ.Row("banciidid") = brJ.Row("banciidid").ToString.Replace("@" & ididmap(j, 0) & "@", "@temp@")
                    brJ.Row("banciidid") = brJ.Row("banciidid").ToString.Replace("@" & ididmap(j, 1) & "@", "@" & ididmap(j, 0) & "@")
                    brJ.Row("banciidid") = brJ.Row("banciidid").ToString.Replace("@temp@", "@" & ididmap(j, 1) & "@")
                End If
            Next
            bsrule.MoveNext()
        Next
        ' After writing and reloading, the list is cleared so the same swaps are never applied
        ' twice.
        PaichutiaojianTableAdapter.Update(PaibanDataSet.paichutiaojian)
        PaichutiaojianTableAdapter.Fill(PaibanDataSet.paichutiaojian)
        ididmapindex = -1
    End Sub

    Private Sub SecectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecectToolStripMenuItem.Click

        Try
            DataGridView1.EndEdit()
            ' The Cells.Count - 2 checkbox cells start at column 2. With no current row the
            ' exception is caught and nothing changes.
            For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2

                DataGridView1.CurrentRow.Cells(i + 1).Value = True
            Next
            DataGridView1.EndEdit()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SelectNoneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectNoneToolStripMenuItem.Click

        Try
            DataGridView1.EndEdit()

            For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2

                DataGridView1.CurrentRow.Cells(i + 1).Value = False
            Next
            DataGridView1.EndEdit()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub InvertSelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvertSelectionToolStripMenuItem.Click

        Try
            DataGridView1.EndEdit()
            For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2

                ' Flips each checkbox cell of the current row.
                If DataGridView1.CurrentRow.Cells(i + 1).Value = False Then
                    DataGridView1.CurrentRow.Cells(i + 1).Value = True
                Else

                    DataGridView1.CurrentRow.Cells(i + 1).Value = False
                End If

            Next
            DataGridView1.EndEdit()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CopyRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyRowToolStripMenuItem.Click
        Try
            DataGridView1.EndEdit()
            ' Entry i-1 holds the state of column i+1. CType("0", Boolean) is False and CType("1",
            ' Boolean) is True.
            ReDim a(DataGridView1.CurrentRow.Cells.Count)

            For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2

                If DataGridView1.CurrentRow.Cells(i + 1).Value = False Then
                    a(i - 1) = CType("0", Boolean)

                Else

                    a(i - 1) = CType("1", Boolean)
                End If

            Next

            DataGridView1.EndEdit()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PasteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteRowToolStripMenuItem.Click
        DataGridView1.EndEdit()
        Try
            ' Writes the copied states column by column into the current row; any exception, such
            ' as having no current row, is swallowed.
            For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2

                If a(i - 1) = CType("0", Boolean) Then
                    DataGridView1.CurrentRow.Cells(i + 1).Value = False

                Else

                    DataGridView1.CurrentRow.Cells(i + 1).Value = True
                End If

            Next
        Catch ex As Exception

        End Try
        DataGridView1.EndEdit()
    End Sub
End Class

''' <summary>
''' Lets the user edit the report-shift entries in the bancimap table and link each shift row in
''' banci to one of them by name, then writes both tables back. On load both tables are filled and
''' ComboBox1 is placed inside DataGridView1 so it can float over column-1 cells. CellEnter fills
''' ComboBox1 with the current bancimap names and moves it onto the cell. CellLeave, or a scroll,
''' writes the chosen text back into that cell. Button3 checks the names, resolves each banci row's
''' bancimapname to a bancimap idid and saves. Button5 rebuilds bancimap with one entry per shift,
''' and Button6/Button7 reorder entries by swapping field values with a neighbour.
''' </summary>
Public Class Formmap
    Private Sub Formmap_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A disposed form cannot be shown again, so each opening needs a new instance of this
        ' form.
        Me.Dispose()

    End Sub


    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BancimapTableAdapter.Fill(Me.PaibanDataSet.bancimap)
        Me.BanciTableAdapter.Fill(Me.PaibanDataSet.banci)
        ' Once ComboBox1 is in the grid's Controls, its Location is measured from the grid's
        ' corner, which matches the rectangles CellEnter gets from GetCellDisplayRectangle.
        Me.DataGridView1.Controls.Add(Me.ComboBox1)

    End Sub
    ''' <summary>
    ''' Writes 1-based row numbers into column 0; for example, after the second of four rows is
    ''' removed, the remaining rows read 1, 2, 3.
    ''' </summary>
    Private Sub RedoSerialNo()
        For I As Integer = 0 To Me.DataGridView2.RowCount - 1
            Me.DataGridView2.Item(0, I).Value = I + 1
        Next

    End Sub

    Private Sub DataGridView2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.LostFocus

    End Sub

    Private Sub DataGridView2_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView2.RowsRemoved
        Call RedoSerialNo()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Current after MoveLast is the new row, which receives the defaults below.
        bsmap.AddNew()
        bsmap.MoveLast()

        Dim i As DataRowView = bsmap.Current
        i.Row.Item("yiju2") = True
        i.Row.Item("tbzx") = "no_definition"
        i.Row.Item("tbzd") = "no_definition"
        ' Reordering stays off after an add until Button3 turns it back on.
        Button6.Enabled = False
        Button7.Enabled = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Position is -1 only when the list is empty, where there is no current entry to remove.
        If bsmap.Position <> -1 Then
            bsmap.RemoveCurrent()
        End If

    End Sub

    Private Sub DataGridView2_RowsAdded1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView2.RowsAdded
        Call RedoSerialNo()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim i As Integer


        Dim mapnamelist() As String

        Dim drowv As DataRowView
        Dim drowv2 As DataRowView

        Dim loc As Integer

        ' Commits pending grid edits so the checks and Find below see the typed values.
        bsbanci.EndEdit()
        bsmap.EndEdit()
        'check enemt
        For i = 1 To DataGridView2.Rows.Count
            If Trim(DataGridView2.Rows(i - 1).Cells(1).Value.ToString) = "" Then
                MsgBox("Report shift setting is not finish.")
                Exit Sub
            End If
        Next

        ' Takes one name per bsmap entry from the grid row with the same index, so grid rows and
        ' bsmap entries must line up in count and order.
        ReDim mapnamelist(bsmap.Count - 1)
        For i = 1 To bsmap.Count
            mapnamelist(i - 1) = DataGridView2.Rows(i - 1).Cells(1).Value
        Next

        ' Sorting puts equal names side by side, so one pass over neighbours finds duplicates;
        ' {"B","A","B"} becomes {"A","B","B"} and the check at index 1 fires.
        Array.Sort(mapnamelist)
        ' With fewer than two names, no duplicate is possible.
        If bsmap.Count >= 2 Then
            For i = 0 To bsmap.Count - 2
                If mapnamelist(i) = mapnamelist(i + 1) Then
                    MsgBox("Report shift name  is repeated .")
                    Exit Sub
                End If
            Next
        End If

        bsbanci.MoveFirst()
        For i = 1 To bsbanci.Count
            drowv = bsbanci.Current
            ' Find returns the index of the bancimap entry whose name equals this shift's
            ' bancimapname, or -1; on -1, shifts before this one already carry their new
            ' bancimapid in memory, but nothing has been saved.
            loc = bsmap.Find("name", drowv.Row.Item("bancimapname"))
            If loc = -1 Then
                MsgBox("Shift：" & drowv.Row.Item("name") & "must be modified .")
                Exit Sub
            End If
            bsmap.Position = loc
            drowv2 = bsmap.Current
            ' The link is stored as the entry's idid, so a name alone is not enough; Position must
            ' be moved to the found index first.
            drowv.Row.Item("bancimapid") = drowv2.Row.Item("idid")
            bsbanci.MoveNext()
        Next
        bsbanci.EndEdit()
        bsmap.EndEdit()

        ' bancimap is written and reloaded before banci is written.
        Me.BancimapTableAdapter.Update(Me.PaibanDataSet.bancimap)
        Me.BancimapTableAdapter.Fill(Me.PaibanDataSet.bancimap)
        Me.BanciTableAdapter.Update(Me.PaibanDataSet.banci)
        Me.BanciTableAdapter.Fill(Me.PaibanDataSet.banci)

        Me.Close()
        Button6.Enabled = True
        Button7.Enabled = True


    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub DataGridView1_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
        Dim myrect As Rectangle
        Dim i As Integer
        Dim drowv As DataRowView
        ' The event args are kept in Module1.e_temp so the Scroll handler can later run CellLeave
        ' for this same cell.
        Module1.e_temp = e
        bsmap.EndEdit()
        ComboBox1.Items.Clear()
        bsmap.MoveFirst()
        ' The list is rebuilt on every cell entry, so it reflects entries added or renamed since
        ' the last save; the walk leaves bsmap on its last entry.
        For i = 1 To bsmap.Count
            drowv = bsmap.Current
            ComboBox1.Items.Add(drowv.Row.Item("name"))
            bsmap.MoveNext()
        Next

        ' Only column 1 gets the dropdown, sized and placed exactly over the cell.
        If e.ColumnIndex = 1 Then

            DataGridView1.Controls.Item("combobox1").Visible = True
            'set rectangle valuse
            myrect = DataGridView1.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
            DataGridView1.Controls.Item("combobox1").Size = New Size(myrect.Width, myrect.Height)
            'locate the comboxcontrol to current cell
            DataGridView1.Controls.Item("combobox1").Location = New Point(myrect.X, myrect.Y)
            'synchronized combobox1's valuse to cell's value
            If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString <> "" Then
                ComboBox1.Text = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            End If
        End If

    End Sub

    Private Sub DataGridView1_CellLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellLeave
        ' Copies the dropdown text into the column-1 cell being left; the hide after the If also
        ' covers the other columns.
        If e.ColumnIndex = 1 Then
            DataGridView1.Controls.Item("combobox1").Visible = False
            DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ComboBox1.Text
        End If
        DataGridView1.Controls.Item("combobox1").Visible = False
    End Sub

    ''' <summary>
    ''' Clears bancimap, then adds one entry per banci row with the same name, points that shift at
    ''' the new entry, and saves both tables.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i As Integer
        Dim drowv As DataRowView
        Dim drowv2 As DataRowView

        bsmap.MoveFirst()
        For i = 1 To bsmap.Count
            bsmap.RemoveCurrent()
            bsmap.MoveNext()
        Next


        bsbanci.MoveFirst()
        For i = 1 To bsbanci.Count
            drowv = bsbanci.Current
            bsmap.AddNew()
            bsmap.MoveLast()
            drowv2 = bsmap.Current
            drowv2.Row.Item("name") = drowv.Row.Item("name")
            ' bancimapid takes whatever idid the new row holds right after AddNew.
            drowv.Row.Item("bancimapid") = drowv2.Row.Item("idid")
            drowv.Row.Item("bancimapname") = drowv2.Row.Item("name")
            drowv2.Row.Item("tbzx") = "no_definition"
            drowv2.Row.Item("tbzd") = "no_definition"
            bsbanci.MoveNext()
        Next
        bsmap.EndEdit()
        bsbanci.EndEdit()
        Me.BancimapTableAdapter.Update(Me.PaibanDataSet.bancimap)
        Me.BancimapTableAdapter.Fill(Me.PaibanDataSet.bancimap)
        Me.BanciTableAdapter.Update(Me.PaibanDataSet.banci)
        Me.BanciTableAdapter.Fill(Me.PaibanDataSet.banci)


    End Sub

    ''' <summary>
    ''' The floating ComboBox1 does not move with the grid, so scrolling commits its text to the
    ''' last entered cell and hides it; the sender argument is not used.
    ''' </summary>
    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        Dim temp As Object
        temp = ""
        Call DataGridView1_CellLeave(temp, Module1.e_temp)
    End Sub

    ''' <summary>
    ''' Moves the current entry up by exchanging six field values with the entry above, then steps
    ''' back so the moved values stay selected. For example, from position 3, rows 3 and 2 trade
    ''' values and the position ends at 2. Columns outside these six, such as idid, stay with their
    ''' rows, and only slots 0 to 5 of the arrays are used.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Dim drowv As DataRowView
        Dim temp1(25) As Object
        Dim temp2(25) As Object
        Dim temp As Object
        temp = ""
        If bsmap.Count = 0 Then
            Exit Sub
        End If
        ' The first entry has nothing above it.
        If bsmap.Position = 0 Then
            Exit Sub
        End If
        drowv = bsmap.Current
        temp1(0) = drowv.Row.Item("name")
        temp1(1) = drowv.Row.Item("yiju2")
        temp1(2) = drowv.Row.Item("zdyb")
        temp1(3) = drowv.Row.Item("lxxx")
        temp1(4) = drowv.Row.Item("tbzx")
        temp1(5) = drowv.Row.Item("tbzd")
        bsmap.MovePrevious()
        drowv = bsmap.Current
        temp2(0) = drowv.Row.Item("name")
        temp2(1) = drowv.Row.Item("yiju2")
        temp2(2) = drowv.Row.Item("zdyb")
        temp2(3) = drowv.Row.Item("lxxx")
        temp2(4) = drowv.Row.Item("tbzx")
        temp2(5) = drowv.Row.Item("tbzd")
        drowv.Row.Item("name") = temp1(0)
        drowv.Row.Item("yiju2") = temp1(1)
        drowv.Row.Item("zdyb") = temp1(2)
        drowv.Row.Item("lxxx") = temp1(3)
        drowv.Row.Item("tbzx") = temp1(4)
        drowv.Row.Item("tbzd") = temp1(5)
        bsmap.MoveNext()
        drowv = bsmap.Current
        drowv.Row.Item("name") = temp2(0)
        drowv.Row.Item("yiju2") = temp2(1)
        drowv.Row.Item("zdyb") = temp2(2)
        drowv.Row.Item("lxxx") = temp2(3)
        drowv.Row.Item("tbzx") = temp2(4)
        drowv.Row.Item("tbzd") = temp2(5)

        bsmap.MovePrevious()
        bsmap.EndEdit()
    End Sub

    ''' <summary>
    ''' Mirror of Button6: swaps the same six fields with the entry below, and the position ends one
    ''' lower, for example moving from 2 to 3.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim drowv As DataRowView
        Dim temp1(25) As Object
        Dim temp2(25) As Object
        Dim temp As Object
        temp = ""
        If bsmap.Count = 0 Then
            Exit Sub
        End If
        ' The last entry has nothing below it.
        If bsmap.Position = bsmap.Count - 1 Then
            Exit Sub
        End If
        drowv = bsmap.Current
        temp1(0) = drowv.Row.Item("name")
        temp1(1) = drowv.Row.Item("yiju2")
        temp1(2) = drowv.Row.Item("zdyb")
        temp1(3) = drowv.Row.Item("lxxx")
        temp1(4) = drowv.Row.Item("tbzx")
        temp1(5) = drowv.Row.Item("tbzd")
        bsmap.MoveNext()
        drowv = bsmap.Current
        temp2(0) = drowv.Row.Item("name")
        temp2(1) = drowv.Row.Item("yiju2")
        temp2(2) = drowv.Row.Item("zdyb")
        temp2(3) = drowv.Row.Item("lxxx")
        temp2(4) = drowv.Row.Item("tbzx")
        temp2(5) = drowv.Row.Item("tbzd")
        drowv.Row.Item("name") = temp1(0)
        drowv.Row.Item("yiju2") = temp1(1)
        drowv.Row.Item("zdyb") = temp1(2)
        drowv.Row.Item("lxxx") = temp1(3)
        drowv.Row.Item("tbzx") = temp1(4)
        drowv.Row.Item("tbzd") = temp1(5)
        bsmap.MovePrevious()
        drowv = bsmap.Current
        drowv.Row.Item("name") = temp2(0)
        drowv.Row.Item("yiju2") = temp2(1)
        drowv.Row.Item("zdyb") = temp2(2)
        drowv.Row.Item("lxxx") = temp2(3)
        drowv.Row.Item("tbzx") = temp2(4)
        drowv.Row.Item("tbzd") = temp2(5)
        bsmap.MoveNext()
        bsmap.EndEdit()
    End Sub

    Private Sub ididsw()
        Dim i As Integer
        Dim drowv As DataRowView
        bsbanci.MoveFirst()
        For i = 1 To bsbanci.Count
            drowv = bsbanci.Current
            Select Case drowv.Row.Item("bancimapid")
                Case Module1.ididmap(Module1.ididmapindex, 0)

                Case Module1.ididmap(Module1.ididmapindex, 1)

            End Select
            bsbanci.MoveNext()
        Next
    End Sub
End Class

Public Class Formriqizu
    Private Sub Formriqizu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub


    Private Sub Formriqizu_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Runs after Load has added the date columns and the bound grid rows exist, so every cell
        ' activate1 writes is already there.
        activate1()
    End Sub
    ''' <summary>
    ''' Walks zubs (grid rows) and bs (date columns) in step. It relies on grid row i-1 being zubs
    ''' position i-1, and on column j+1 being bs position j-1, the order Load used to create the
    ''' columns.
    ''' </summary>
    Private Sub activate1()
        bs.MoveFirst()
        zubs.MoveFirst()
        ' It only ever sets cells to True; a cell whose date is absent from the string keeps
        ' whatever value it already had.
        For i = 1 To zubs.Count
            bs.MoveFirst()
            For j = 1 To bs.Count
                Dim CMrowview As DataRowView
                CMrowview = bs.Current
                Dim OB As paibanDataSet.riqileixingRow = CMrowview.Row

                Dim CMrowview1 As DataRowView
                CMrowview1 = zubs.Current
                Dim OB1 As paibanDataSet.riqizuRow = CMrowview1.Row
                ' From here on, any failing statement in this procedure, such as a null baohanriqi
                ' or a missing grid row, is skipped and the loops carry on.
                On Error Resume Next
                ' The doubled delimiters make this a whole-entry match. A column named D is ticked
                ' only when the string contains "@@D@@", so a date that is merely part of a longer
                ' entry does not match.
                If OB1.baohanriqi.Contains("@@" & Format(OB.riqi, "yyyy-MM-dd") & "@@") Then
                    DataGridView1.Rows(i - 1).Cells(j + 1).Value = True
                End If

                bs.MoveNext()
            Next
            zubs.MoveNext()
        Next
        ' Both summaries read the grid's current row, so they reflect whichever row is current
        ' once loading finishes.
        checkweek()
        chechzhouqi()
    End Sub

    ''' <summary>
    ''' Silent version of the Button1 save. Any blank name or duplicate name makes it return early,
    ''' and the form then closes without writing anything.
    ''' </summary>
    Private Sub Formriqizu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        For i = 1 To DataGridView1.Rows.Count
            For j = 1 To DataGridView1.ColumnCount
                ' Only the name cell (index 1) is tested. A single blank name skips the whole
                ' save.
                If Trim(DataGridView1.Rows(i - 1).Cells(1).Value.ToString) = "" Then
                    Exit Sub
                End If
            Next
        Next
        zubs.MoveFirst()
        For i = 1 To DataGridView1.Rows.Count
            Dim CMrowview1 As DataRowView
            CMrowview1 = zubs.Current
            Dim OB1 As paibanDataSet.riqizuRow = CMrowview1.Row
            ' The string is rebuilt from scratch as "@@" followed by each ticked column name and
            ' another "@@". For example, ticking the first and third date columns gives "@@" +
            ' first name + "@@" + third name + "@@".
            OB1.baohanriqi = "@@"
            ' j - 1 starts at 2, the first date column, so the serial and name columns are never
            ' read as dates.
            For j = 3 To DataGridView1.ColumnCount
                If DataGridView1.Rows(i - 1).Cells(j - 1).Value = True Then
                    OB1.baohanriqi &= DataGridView1.Columns(j - 1).Name & "@@"
                End If
            Next
            zubs.MoveNext()
        Next
        zubs.EndEdit()
        ' Names are copied and sorted so that any duplicate ends up next to its twin. For example,
        ' "B","A","B" sorts to "A","B","B", and positions 1 and 2 match.
        Dim arraydat(zubs.Count - 1) As String
        For i = 1 To zubs.Count
            arraydat(i - 1) = DataGridView1.Rows(i - 1).Cells(1).Value
        Next
        Array.Sort(arraydat)
        If zubs.Count >= 2 Then
            For i = 0 To zubs.Count - 2
                If arraydat(i) = arraydat(i + 1) Then
                    Exit Sub
                End If
            Next
        End If
        ' Rows are written first, then ididsw rewrites the dependent tables for any moves made
        ' since the last save.
        RiqizuTableAdapter.Update(PaibanDataSet.riqizu)
        ididsw()

    End Sub


    Private Sub Formriqizu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both tables must be filled before bs and zubs can drive the column loop below and the
        ' row binding.
        RiqileixingTableAdapter.Fill(PaibanDataSet.riqileixing)
        RiqizuTableAdapter.Fill(PaibanDataSet.riqizu)
        '通过产生的DataGridViewColumn 产生 DataGridView 
        ComboBox1.Items.Clear()
        ' Item 0 means no start date, and chechzhouqi and CheckBox8_MouseClick1 both treat it that
        ' way. Each later item k is the k-th date, in the same order as the date columns.
        ComboBox1.Items.Add("no_definition")
        ComboBox1.Text = "no_definition"
        ' -1 marks the swap log as empty. Button5 and Button6 increment the index before writing,
        ' so the first recorded pair lands at index 0.
        ididmapindex = -1
        bs.MoveFirst()
        For i = 1 To bs.Count
            DataGridView1.Columns.Add(New DataGridViewCheckBoxColumn())
            Dim CMrowview As DataRowView
            CMrowview = bs.Current
            Dim OB As paibanDataSet.riqileixingRow = CMrowview.Row
            ' The grid already holds the serial-number column at 0 and the name column at 1, so
            ' the i-th added column sits at index 1 + i. Its name is the date text, which is later
            ' parsed back to a Date and stored in baohanriqi.
            DataGridView1.Columns(1 + i).Name = Format(OB.riqi, "yyyy-MM-dd")
            DataGridView1.Columns(1 + i).Width = 70
            ' Saturday and Sunday columns are shaded so weekends stand out.
            Select Case OB.riqi.DayOfWeek
                Case DayOfWeek.Saturday, DayOfWeek.Sunday
                    DataGridView1.Columns(1 + i).DefaultCellStyle.BackColor = Color.LightCoral
            End Select
            ComboBox1.Items.Add(Format(OB.riqi, "yyyy-MM-dd"))
            bs.MoveNext()
        Next
        ' Array a is the clipboard that PasteRowToolStripMenuItem_Click reads. It starts as all
        ' "0" so that pasting before any copy clears the row. With no current row it holds a
        ' single entry, and a paste would then fail after its first cell.
        If DataGridView1.CurrentRow Is Nothing Then '已有行为空时
            ReDim a(0)
            a(0) = "0"
        Else
            ReDim a(DataGridView1.CurrentRow.Cells.Count)
            For j = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                a(j - 1) = "0"

            Next
        End If
        ' Selecting index 1 raises SelectedIndexChanged, which makes the first date the default
        ' start for the cycle check and refreshes both summaries.
        If ComboBox1.Items.Count > 1 Then
            ComboBox1.SelectedIndex = 1
        End If
    End Sub
    ''' <summary>
    ''' Column 0 holds 1-based row numbers. The numbers are rewritten for every row whenever rows
    ''' are added or removed, so they stay contiguous.
    ''' </summary>
    Private Sub RedoSerialNo()
        For i As Integer = 0 To DataGridView1.RowCount - 1
            DataGridView1(0, i).Value = i + 1
        Next
    End Sub
    ''' <summary>
    ''' For each weekday, folds the current row's cells for that weekday into one state. 3 means no
    ''' column of that weekday, 1 means all ticked, 0 means none ticked, and 2 means mixed. The
    ''' state then drives the matching tri-state box.
    ''' </summary>
    Private Sub checkweek() '检查选择的跟随标记
        ' Flags 1 to 7 are Sunday through Saturday and map to CheckBox7, then CheckBox1 to
        ' CheckBox6.
        Dim xuanzeflag1 As Integer = 3
        Dim xuanzeflag2 As Integer = 3
        Dim xuanzeflag3 As Integer = 3
        Dim xuanzeflag4 As Integer = 3
        Dim xuanzeflag5 As Integer = 3
        Dim xuanzeflag6 As Integer = 3
        Dim xuanzeflag7 As Integer = 3

        Dim tempdate As Date
        Try
            For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                ' The column name is the "yyyy-MM-dd" text set in Load, converted implicitly back
                ' to a Date.
                tempdate = DataGridView1.Columns(i + 1).Name

                ' Example: three Monday columns valued True, True, False move xuanzeflag2 through
                ' 3 to 1, then 1, then 2, so CheckBox1 shows Indeterminate.
                If DataGridView1.CurrentRow.Cells(i + 1).Value = True And tempdate.DayOfWeek = DayOfWeek.Sunday Then
                    Select Case xuanzeflag1
                        Case 3
                            xuanzeflag1 = 1
                        Case 1
                            xuanzeflag1 = 1
                        Case 0
                            xuanzeflag1 = 2
                        Case 2
                            xuanzeflag1 = 2
                    End Select
                End If
                If DataGridView1.CurrentRow.Cells(i + 1).Value = False And tempdate.DayOfWeek = DayOfWeek.Sunday Then
                    Select Case xuanzeflag1
                        Case 3
                            xuanzeflag1 = 0
                        Case 1
                            xuanzeflag1 = 2
                        Case 0
                            xuanzeflag1 = 0
                        Case 2
                            xuanzeflag1 = 2
                    End Select
                End If
                If DataGridView1.CurrentRow.Cells(i + 1).Value = True And tempdate.DayOfWeek = DayOfWeek.Monday Then
                    Select Case xuanzeflag2
                        Case 3
                            xuanzeflag2 = 1
                        Case 1
                            xuanzeflag2 = 1
                        Case 0
                            xuanzeflag2 = 2
                        Case 2
                            xuanzeflag2 = 2
                    End Select
                End If
                If DataGridView1.CurrentRow.Cells(i + 1).Value = False And tempdate.DayOfWeek = DayOfWeek.Monday Then
                    Select Case xuanzeflag2
                        Case 3
                            xuanzeflag2 = 0
                        Case 1
                            xuanzeflag2 = 2
                        Case 0
                            xuanzeflag2 = 0
                        Case 2
                            xuanzeflag2 = 2
                    End Select
                End If
                If DataGridView1.CurrentRow.Cells(i + 1).Value = True And tempdate.DayOfWeek = DayOfWeek.Tuesday Then
                    Select Case xuanzeflag3
                        Case 3
                            xuanzeflag3 = 1
                        Case 1
                            xuanzeflag3 = 1
                        Case 0
                            xuanzeflag3 = 2
                        Case 2
                            xuanzeflag3 = 2
                    End Select
                End If
                If DataGridView1.CurrentRow.Cells(i + 1).Value = False And tempdate.DayOfWeek = DayOfWeek.Tuesday Then
                    Select Case xuanzeflag3
                        Case 3
                            xuanzeflag3 = 0
                        Case 1
                            xuanzeflag3 = 2
                        Case 0
                            xuanzeflag3 = 0
                        Case 2
                            xuanzeflag3 = 2
                    End Select
                End If


                If DataGridView1.CurrentRow.Cells(i + 1).Value = True And tempdate.DayOfWeek = DayOfWeek.Wednesday Then
                    Select Case xuanzeflag4
                        Case 3
                            xuanzeflag4 = 1
                        Case 1
                            xuanzeflag4 = 1
                        Case 0
                            xuanzeflag4 = 2
                        Case 2
                            xuanzeflag4 = 2
                    End Select
                End If
                If DataGridView1.CurrentRow.Cells(i + 1).Value = False And tempdate.DayOfWeek = DayOfWeek.Wednesday Then
                    Select Case xuanzeflag4
                        Case 3
                            xuanzeflag4 = 0
                        Case 1
                            xuanzeflag4 = 2
                        Case 0
                            xuanzeflag4 = 0
                        Case 2
                            xuanzeflag4 = 2
                    End Select
                End If


                If DataGridView1.CurrentRow.Cells(i + 1).Value = True And tempdate.DayOfWeek = DayOfWeek.Thursday Then
                    Select Case xuanzeflag5
                        Case 3
                            xuanzeflag5 = 1
                        Case 1
                            xuanzeflag5 = 1
                        Case 0
                            xuanzeflag5 = 2
                        Case 2
                            xuanzeflag5 = 2
                    End Select
                End If
                If DataGridView1.CurrentRow.Cells(i + 1).Value = False And tempdate.DayOfWeek = DayOfWeek.Thursday Then
                    Select Case xuanzeflag5
                        Case 3
                            xuanzeflag5 = 0
                        Case 1
                            xuanzeflag5 = 2
                        Case 0
                            xuanzeflag5 = 0
                        Case 2
                            xuanzeflag5 = 2
                    End Select
                End If

                If DataGridView1.CurrentRow.Cells(i + 1).Value = True And tempdate.DayOfWeek = DayOfWeek.Friday Then
                    Select Case xuanzeflag6
                        Case 3
                            xuanzeflag6 = 1
                        Case 1
                            xuanzeflag6 = 1
                        Case 0
                            xuanzeflag6 = 2
                        Case 2
                            xuanzeflag6 = 2
                    End Select
                End If
                If DataGridView1.CurrentRow.Cells(i + 1).Value = False And tempdate.DayOfWeek = DayOfWeek.Friday Then
                    Select Case xuanzeflag6
                        Case 3
                            xuanzeflag6 = 0
                        Case 1
                            xuanzeflag6 = 2
                        Case 0
                            xuanzeflag6 = 0
                        Case 2
                            xuanzeflag6 = 2
                    End Select
                End If
                If DataGridView1.CurrentRow.Cells(i + 1).Value = True And tempdate.DayOfWeek = DayOfWeek.Saturday Then
                    Select Case xuanzeflag7
                        Case 3
                            xuanzeflag7 = 1
                        Case 1
                            xuanzeflag7 = 1
                        Case 0
                            xuanzeflag7 = 2
                        Case 2
                            xuanzeflag7 = 2
                    End Select
                End If
                If DataGridView1.CurrentRow.Cells(i + 1).Value = False And tempdate.DayOfWeek = DayOfWeek.Saturday Then
                    Select Case xuanzeflag7
                        Case 3
                            xuanzeflag7 = 0
                        Case 1
                            xuanzeflag7 = 2
                        Case 0
                            xuanzeflag7 = 0
                        Case 2
                            xuanzeflag7 = 2
                    End Select
                End If
            Next

            ' All box states are set only after the loop, so an exception part-way (for example,
            ' no current row) leaves every box unchanged.
            If xuanzeflag1 = 0 Then CheckBox7.CheckState = CheckState.Unchecked
            If xuanzeflag1 = 1 Then CheckBox7.CheckState = CheckState.Checked
            If xuanzeflag1 = 2 Then CheckBox7.CheckState = CheckState.Indeterminate
            ' A weekday with no column in the range shows as Unchecked.
            If xuanzeflag1 = 3 Then CheckBox7.CheckState = CheckState.Unchecked


            If xuanzeflag2 = 0 Then CheckBox1.CheckState = CheckState.Unchecked
            If xuanzeflag2 = 1 Then CheckBox1.CheckState = CheckState.Checked
            If xuanzeflag2 = 2 Then CheckBox1.CheckState = CheckState.Indeterminate
            If xuanzeflag2 = 3 Then CheckBox1.CheckState = CheckState.Unchecked
            If xuanzeflag3 = 0 Then CheckBox2.CheckState = CheckState.Unchecked
            If xuanzeflag3 = 1 Then CheckBox2.CheckState = CheckState.Checked
            If xuanzeflag3 = 2 Then CheckBox2.CheckState = CheckState.Indeterminate
            If xuanzeflag3 = 3 Then CheckBox2.CheckState = CheckState.Unchecked


            If xuanzeflag4 = 0 Then CheckBox3.CheckState = CheckState.Unchecked
            If xuanzeflag4 = 1 Then CheckBox3.CheckState = CheckState.Checked
            If xuanzeflag4 = 2 Then CheckBox3.CheckState = CheckState.Indeterminate
            If xuanzeflag4 = 3 Then CheckBox3.CheckState = CheckState.Unchecked


            If xuanzeflag5 = 0 Then CheckBox4.CheckState = CheckState.Unchecked
            If xuanzeflag5 = 1 Then CheckBox4.CheckState = CheckState.Checked
            If xuanzeflag5 = 2 Then CheckBox4.CheckState = CheckState.Indeterminate
            If xuanzeflag5 = 3 Then CheckBox4.CheckState = CheckState.Unchecked

            If xuanzeflag6 = 0 Then CheckBox5.CheckState = CheckState.Unchecked
            If xuanzeflag6 = 1 Then CheckBox5.CheckState = CheckState.Checked
            If xuanzeflag6 = 2 Then CheckBox5.CheckState = CheckState.Indeterminate
            If xuanzeflag6 = 3 Then CheckBox5.CheckState = CheckState.Unchecked

            If xuanzeflag7 = 0 Then CheckBox6.CheckState = CheckState.Unchecked
            If xuanzeflag7 = 1 Then CheckBox6.CheckState = CheckState.Checked
            If xuanzeflag7 = 2 Then CheckBox6.CheckState = CheckState.Indeterminate
            If xuanzeflag7 = 3 Then CheckBox6.CheckState = CheckState.Unchecked

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same fold as checkweek, but over the cycle days only. A cycle day is a column dated on or
    ''' after the ComboBox1 start date whose day difference from it is a whole multiple of the
    ''' TextBox1 period. The result drives CheckBox8.
    ''' </summary>
    Private Sub chechzhouqi()
        Dim xuanzeflag1 As Integer = 3
        Dim tempdate As Date
        Dim tempdate1 As Date
        Dim difftemp As System.TimeSpan
        Try
            For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                tempdate = DataGridView1.Columns(i + 1).Name
                ' With "no_definition" selected, this conversion throws and the Catch leaves
                ' CheckBox8 as it was. A non-numeric period throws at CDbl in the same way.
                tempdate1 = ComboBox1.Text

                difftemp = tempdate - tempdate1

                ' The divisibility test compares the quotient with its integer part. For a period
                ' of 7, differences 0, 7 and 14 qualify, while 3 gives about 0.43 against 0 and is
                ' skipped.
                If tempdate >= tempdate1 And DataGridView1.CurrentRow.Cells(i + 1).Value = True And (difftemp.Days / CDbl(TextBox1.Text) = Int(difftemp.Days / CDbl(TextBox1.Text))) Then
                    Select Case xuanzeflag1
                        Case 3
                            xuanzeflag1 = 1
                        Case 1
                            xuanzeflag1 = 1
                        Case 0
                            xuanzeflag1 = 2
                        Case 2
                            xuanzeflag1 = 2
                    End Select
                End If
                If tempdate >= tempdate1 And DataGridView1.CurrentRow.Cells(i + 1).Value = False And (difftemp.Days / CDbl(TextBox1.Text) = Int(difftemp.Days / CDbl(TextBox1.Text))) Then
                    Select Case xuanzeflag1
                        Case 3
                            xuanzeflag1 = 0
                        Case 1
                            xuanzeflag1 = 2
                        Case 0
                            xuanzeflag1 = 0
                        Case 2
                            xuanzeflag1 = 2
                    End Select
                End If
            Next
            If xuanzeflag1 = 0 Then CheckBox8.CheckState = CheckState.Unchecked
            If xuanzeflag1 = 1 Then CheckBox8.CheckState = CheckState.Checked
            If xuanzeflag1 = 2 Then CheckBox8.CheckState = CheckState.Indeterminate
            If xuanzeflag1 = 3 Then CheckBox8.CheckState = CheckState.Unchecked
        Catch ex As Exception

        End Try
    End Sub



    ''' <summary>
    ''' A committed cell change may alter any weekday or the cycle state, so both summaries are
    ''' recomputed. Each call is guarded separately so one failure does not skip the other.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Try
            checkweek()
        Catch ex As Exception

        End Try
        Try
            chechzhouqi()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub DataGridView1_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseMove
        Try


            ' Ending the edit commits a pending check-box click into the cell's Value and raises
            ' CellEndEdit, which refreshes the summaries. Column indexes 0 and 1 are left alone so
            ' serial-number and name edits are not cut short.
            If DataGridView1.CurrentCell.ColumnIndex > 1 Then
                DataGridView1.EndEdit()
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Bulk tick or clear for a multi-cell selection. A single selected cell is left to the grid's
    ''' own key handling.
    ''' </summary>
    Private Sub DataGridView1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyUp


        If DataGridView1.SelectedCells.Count = 1 Then
            Exit Sub
        End If
        Dim a As String
        a = e.KeyValue.ToString
        Select Case a
            ' Key value 32 is Space, and it clears every selected cell that lies in a check-box
            ' column.
            Case "32"
                For Each dc As DataGridViewCell In Me.DataGridView1.SelectedCells
                    ' The column type is compared by its full name, so only plain
                    ' DataGridViewCheckBoxColumn columns are touched, never the serial or name
                    ' columns.
                    If DataGridView1.Columns(dc.ColumnIndex).GetType.ToString = "System.Windows.Forms.DataGridViewCheckBoxColumn" Then
                        dc.Value = False
                    End If
                Next
                ' Dropping the current cell ends any edit on it, so the grid does not apply its
                ' own toggle on top of the bulk change.
                DataGridView1.CurrentCell = Nothing
            ' Key value 18 is the Alt key, and it ticks every selected cell that lies in a
            ' check-box column.
            Case "18"
                For Each dc As DataGridViewCell In Me.DataGridView1.SelectedCells
                    If DataGridView1.Columns(dc.ColumnIndex).GetType.ToString = "System.Windows.Forms.DataGridViewCheckBoxColumn" Then
                        dc.Value = True
                    End If
                Next
                DataGridView1.CurrentCell = Nothing
        End Select
    End Sub
    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded

        RedoSerialNo()

    End Sub

    Private Sub DataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved

        RedoSerialNo()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        ' Every row must have a non-blank name (cell 1) before anything is written.
        For i = 1 To DataGridView1.Rows.Count
            For j = 1 To DataGridView1.ColumnCount
                If Trim(DataGridView1.Rows(i - 1).Cells(1).Value.ToString) = "" Then
                    MsgBox("Date_collection name is not complete.")
                    Exit Sub
                End If
            Next
        Next
        zubs.MoveFirst()
        For i = 1 To DataGridView1.Rows.Count
            Dim CMrowview1 As DataRowView
            CMrowview1 = zubs.Current
            Dim OB1 As paibanDataSet.riqizuRow = CMrowview1.Row
            OB1.baohanriqi = "@@"
            For j = 3 To DataGridView1.ColumnCount
                If DataGridView1.Rows(i - 1).Cells(j - 1).Value = True Then
                    OB1.baohanriqi &= DataGridView1.Columns(j - 1).Name & "@@"
                End If
            Next
            zubs.MoveNext()
        Next
        zubs.EndEdit()
        ' If zubs is empty, this declares an empty array and the duplicate check is skipped.
        Dim arraydat(zubs.Count - 1) As String
        For i = 1 To zubs.Count
            arraydat(i - 1) = DataGridView1.Rows(i - 1).Cells(1).Value
        Next
        Array.Sort(arraydat)
        If zubs.Count >= 2 Then
            For i = 0 To zubs.Count - 2
                If arraydat(i) = arraydat(i + 1) Then
                    MsgBox("Date_collection name is repeated,please check.")
                    Exit Sub
                End If
            Next
        End If
        ' After writing, the table is re-read and the cells are re-ticked from the stored strings
        ' by activate1. ididsw runs in between so the moved rows' references are rewritten before
        ' the log is cleared.
        RiqizuTableAdapter.Update(PaibanDataSet.riqizu)
        PaibanDataSet.AcceptChanges()
        RiqizuTableAdapter.Fill(PaibanDataSet.riqizu)
        ididsw()
        activate1()

        ' The move buttons are disabled by Button2 while a new row is pending, and are enabled
        ' again only after a successful save.
        Button5.Enabled = True
        Button6.Enabled = True
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click


        ' A new group row is added through zubs. It reaches the database only on the next save.
        zubs.AddNew()


        Button5.Enabled = False
        Button6.Enabled = False

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If DataGridView1.SelectedRows.Count = 0 Then
            MsgBox("Please select a date_collection by click the left of row,Ctrl,Shift and mouse multiselect is workable,and then delete the row by click the delete button or key.", MsgBoxStyle.OkOnly, "delete date_collection")
            Exit Sub
        End If
        If MsgBox("Are you sure to delete date_collection？", MsgBoxStyle.YesNo, "delete date_collection") = vbNo Then
            Exit Sub
        End If
        ' Rows leave the grid and its bound source at once. The deletion reaches the database only
        ' when Button1 or closing the form calls Update.
        For Each selectrow As DataGridViewRow In DataGridView1.SelectedRows
            DataGridView1.Rows.Remove(selectrow)
        Next selectrow

    End Sub
    Private Sub Button3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseEnter
        ToolTip1.Active = False
        ToolTip1.Active = True
    End Sub

    ''' <summary>
    ''' Moves the current group up one place. The two rows exchange name, riqizuID and baohanriqi,
    ''' while each keeps its own idid. The pair (current idid, previous idid) is logged in ididmap
    ''' so ididsw can later swap references to them.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim asda(bs.Count - 1) As Boolean
        Dim asdb(bs.Count - 1) As Boolean
        Dim CMrowview As DataRowView
        Dim theRow As DataGridViewRow
        Dim theRow1 As DataGridViewRow
        Dim TEMPRow(2) As Object
        Dim TEMProw1(2) As Object

        If zubs.Count = 0 Then
            Exit Sub
        End If
        ' A row already at position 0 has nothing above it.
        If zubs.Position = 0 Then
            Exit Sub
        End If
        CMrowview = zubs.Current
        TEMPRow(0) = CMrowview.Row.Item("riqizumingcheng")
        TEMPRow(1) = CMrowview.Row.Item("riqizuID")
        TEMPRow(2) = CMrowview.Row.Item("baohanriqi")
        ididmapindex = ididmapindex + 1
        ' Example: moving the row at position 2 (idid X) above position 1 (idid Y) logs the pair
        ' (X, Y). Position 1 now carries the old position-2 content but still has idid Y.
        ididmap(ididmapindex, 0) = CMrowview.Row.Item("idid")
        ' theRow is captured before moving and theRow1 after, which relies on the grid's current
        ' row following zubs.Position.
        theRow = DataGridView1.CurrentRow
        zubs.MovePrevious()

        CMrowview = zubs.Current
        TEMProw1(0) = CMrowview.Row.Item("riqizumingcheng")
        TEMProw1(1) = CMrowview.Row.Item("riqizuID")
        TEMProw1(2) = CMrowview.Row.Item("baohanriqi")
        ididmap(ididmapindex, 1) = CMrowview.Row.Item("idid")

        CMrowview.Row.Item("riqizumingcheng") = TEMPRow(0)
        CMrowview.Row.Item("riqizuID") = TEMPRow(1)
        CMrowview.Row.Item("baohanriqi") = TEMPRow(2)


        theRow1 = DataGridView1.CurrentRow
        zubs.MoveNext()

        CMrowview = zubs.Current

        CMrowview.Row.Item("riqizumingcheng") = TEMProw1(0)
        CMrowview.Row.Item("riqizuID") = TEMProw1(1)
        CMrowview.Row.Item("baohanriqi") = TEMProw1(2)

        ' The date cells are exchanged separately from the row fields, so the ticks move with the
        ' name. Columns 2 to bs.Count + 1 are the date columns.
        For i = 1 To bs.Count
            asda(i - 1) = theRow.Cells(i + 1).Value
            asdb(i - 1) = theRow1.Cells(i + 1).Value
        Next
        For i = 1 To bs.Count
            theRow.Cells(i + 1).Value = asdb(i - 1)
            theRow1.Cells(i + 1).Value = asda(i - 1)
        Next
        zubs.EndEdit()

        ' Leaves the selection on the moved content at its new, higher position.
        zubs.MovePrevious()
    End Sub

    ''' <summary>
    ''' Mirror of Button5_Click: it swaps the current row with the next one, logs the idid pair, and
    ''' leaves the selection on the moved content one place lower.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Dim asda(bs.Count - 1) As Boolean
        Dim asdb(bs.Count - 1) As Boolean
        Dim CMrowview As DataRowView
        Dim theRow As DataGridViewRow
        Dim theRow1 As DataGridViewRow
        Dim TEMPRow(2) As Object
        Dim TEMProw1(2) As Object
        If zubs.Count = 0 Then
            Exit Sub
        End If
        ' The last row has nothing below it.
        If zubs.Position = zubs.Count - 1 Then
            Exit Sub
        End If
        CMrowview = zubs.Current
        TEMPRow(0) = CMrowview.Row.Item("riqizumingcheng")
        TEMPRow(1) = CMrowview.Row.Item("riqizuID")
        TEMPRow(2) = CMrowview.Row.Item("baohanriqi")
        ididmapindex = ididmapindex + 1
        ididmap(ididmapindex, 0) = CMrowview.Row.Item("idid")
        theRow = DataGridView1.CurrentRow
        zubs.MoveNext()

        CMrowview = zubs.Current
        TEMProw1(0) = CMrowview.Row.Item("riqizumingcheng")
        TEMProw1(1) = CMrowview.Row.Item("riqizuID")
        TEMProw1(2) = CMrowview.Row.Item("baohanriqi")
        ididmap(ididmapindex, 1) = CMrowview.Row.Item("idid")
        CMrowview.Row.Item("riqizumingcheng") = TEMPRow(0)
        CMrowview.Row.Item("riqizuID") = TEMPRow(1)
        CMrowview.Row.Item("baohanriqi") = TEMPRow(2)

        theRow1 = DataGridView1.CurrentRow

        zubs.MovePrevious()
        CMrowview = zubs.Current
        CMrowview.Row.Item("riqizumingcheng") = TEMProw1(0)
        CMrowview.Row.Item("riqizuID") = TEMProw1(1)
        CMrowview.Row.Item("baohanriqi") = TEMProw1(2)
        For i = 1 To bs.Count
            asda(i - 1) = theRow.Cells(i + 1).Value
            asdb(i - 1) = theRow1.Cells(i + 1).Value
        Next
        For i = 1 To bs.Count
            theRow.Cells(i + 1).Value = asdb(i - 1)
            theRow1.Cells(i + 1).Value = asda(i - 1)
        Next
        zubs.EndEdit()

        zubs.MoveNext()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Replays the swap log against the dependent tables. Pairs are applied in the order they were
    ''' logged, so successive moves compose. For example, pairs (X,Y) then (Y,Z) turn a biaoti of X
    ''' into Y and then into Z.
    ''' </summary>
    Private Sub ididsw()
        ' With no moves since the last save there is nothing to rewrite, and neither table is
        ' loaded.
        If ididmapindex = -1 Then
            Exit Sub
        End If
        '管理规则
        BanciTableAdapter.Fill(PaibanDataSet.banci)
        bsbanci.MoveFirst()
        For i = 1 To bsbanci.Count
            Dim CMrowview As DataRowView
            CMrowview = bsbanci.Current
            For j = 0 To ididmapindex
                ' Select Case takes the first matching Case only, so a value equal to either idid
                ' of a pair is swapped exactly once per pair.
                Select Case CMrowview.Row.Item("biaoti")
                    Case ididmap(j, 0)
                        CMrowview.Row.Item("biaoti") = ididmap(j, 1)
                    Case ididmap(j, 1)
                        CMrowview.Row.Item("biaoti") = ididmap(j, 0)
                End Select


            Next
            bsbanci.MoveNext()
        Next
        ' The changes are written, then the table is re-read so in-memory rows match the database.
        BanciTableAdapter.Update(PaibanDataSet.banci)
        BanciTableAdapter.Fill(PaibanDataSet.banci)


        PaichutiaojianTableAdapter.Fill(PaibanDataSet.paichutiaojian)
        bsrule.MoveFirst()
        For i = 1 To bsrule.Count
            Dim CMrowview As DataRowView
            CMrowview = bsrule.Current
            For j = 0 To ididmapindex
                ' Only rows flagged xuandingriqizu have riqiidid rewritten. That field holds ids
                ' each wrapped in "@".
                If CMrowview.Row.Item("xuandingriqizu") = True Then
                    ' The three-step replace uses "@temp@" as a placeholder so the two ids do not
                    ' overwrite each other. For example, "@X@Y@" becomes "@temp@Y@", then
                    ' "@temp@X@", then "@Y@X@".
                    CMrowview.Row.Item("riqiidid") = CMrowview.Row.Item("riqiidid").ToString.Replace("@" & ididmap(j, 0) & "@", "@temp@")
                    CMrowview.Row.Item("riqiidid") = CMrowview.Row.Item("riqiidid").ToString.Replace("@" & ididmap(j, 1) & "@", "@" & ididmap(j, 0) & "@")
                    CMrowview.Row.Item("riqiidid") = CMrowview.Row.Item("riqiidid").ToString.Replace("@temp@", "@" & ididmap(j, 1) & "@")
                End If

            Next
            bsrule.MoveNext()

        Next
        PaichutiaojianTableAdapter.Update(PaibanDataSet.paichutiaojian)
        PaichutiaojianTableAdapter.Fill(PaibanDataSet.paichutiaojian)


        ' The log is cleared so the same moves are not applied twice.
        ididmapindex = -1


    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Shows GroupBox1 and hides GroupBox2, refreshing the weekday summary first so the boxes match
    ''' the current row.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Try
            checkweek()
        Catch ex As Exception

        End Try

        GroupBox1.Visible = True
        GroupBox2.Visible = False
    End Sub

    Private Sub Button7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        ' Ticks every date cell in the current row. The weekday boxes are then set to match;
        ' CheckBox8 is not.
        For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
            DataGridView1.CurrentRow.Cells(i + 1).Value = True
        Next
        ' Setting Checked from code does not raise MouseClick, so these lines do not write the
        ' cells a second time.
        CheckBox1.Checked = True
        CheckBox2.Checked = True
        CheckBox3.Checked = True
        CheckBox4.Checked = True
        CheckBox5.Checked = True
        CheckBox6.Checked = True
        CheckBox7.Checked = True
    End Sub

    Private Sub CheckBox1_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged


    End Sub

    ''' <summary>
    ''' User click on the Monday box: every Monday cell in the current row is set to the box's new
    ''' state. Only Monday cells change, so the other weekday boxes stay valid and only the cycle
    ''' summary is recomputed.
    ''' </summary>
    Private Sub CheckBox1_MouseClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox1.MouseClick
        Dim tempdate As Date
        Try
            If CheckBox1.Checked Then
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name
                    If tempdate.DayOfWeek = DayOfWeek.Monday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = True
                    End If
                Next
            Else
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name

                    If tempdate.DayOfWeek = DayOfWeek.Monday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = False
                    End If
                Next
            End If
            chechzhouqi()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as the Monday handler, for Tuesday columns.
    ''' </summary>
    Private Sub CheckBox2_MouseClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox2.MouseClick
        Dim tempdate As Date
        Try
            If CheckBox2.Checked Then
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name
                    If tempdate.DayOfWeek = DayOfWeek.Tuesday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = True
                    End If
                Next
            Else
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name
                    If tempdate.DayOfWeek = DayOfWeek.Tuesday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = False
                    End If
                Next
            End If
            chechzhouqi()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as the Monday handler, for Wednesday columns.
    ''' </summary>
    Private Sub CheckBox3_MouseClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox3.MouseClick
        Dim tempdate As Date
        Try
            If CheckBox3.Checked Then
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name
                    If tempdate.DayOfWeek = DayOfWeek.Wednesday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = True
                    End If
                Next
            Else
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name
                    If tempdate.DayOfWeek = DayOfWeek.Wednesday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = False
                    End If
                Next
            End If
            chechzhouqi()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as the Monday handler, for Thursday columns.
    ''' </summary>
    Private Sub CheckBox4_MouseClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox4.MouseClick
        Dim tempdate As Date
        Try
            If CheckBox4.Checked Then
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name
                    If tempdate.DayOfWeek = DayOfWeek.Thursday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = True
                    End If
                Next
            Else
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name
                    If tempdate.DayOfWeek = DayOfWeek.Thursday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = False
                    End If
                Next
            End If
            chechzhouqi()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as the Monday handler, for Friday columns.
    ''' </summary>
    Private Sub CheckBox5_MouseClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox5.MouseClick
        Dim tempdate As Date
        Try
            If CheckBox5.Checked Then
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name
                    If tempdate.DayOfWeek = DayOfWeek.Friday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = True
                    End If
                Next
            Else
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name
                    If tempdate.DayOfWeek = DayOfWeek.Friday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = False
                    End If
                Next
            End If
            chechzhouqi()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as the Monday handler, for Saturday columns.
    ''' </summary>
    Private Sub CheckBox6_MouseClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox6.MouseClick
        Dim tempdate As Date
        Try
            If CheckBox6.Checked Then
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name
                    If tempdate.DayOfWeek = DayOfWeek.Saturday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = True
                    End If
                Next
            Else
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name
                    If tempdate.DayOfWeek = DayOfWeek.Saturday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = False
                    End If
                Next
            End If
            chechzhouqi()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as the Monday handler, for Sunday columns.
    ''' </summary>
    Private Sub CheckBox7_MouseClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox7.MouseClick
        Dim tempdate As Date
        Try

            If CheckBox7.Checked Then
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name
                    If tempdate.DayOfWeek = DayOfWeek.Sunday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = True
                    End If
                Next
            Else
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    tempdate = DataGridView1.Columns(i + 1).Name
                    If tempdate.DayOfWeek = DayOfWeek.Sunday Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = False
                    End If
                Next
            End If
            chechzhouqi()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets or clears every cycle day in the current row. Nothing happens when no start date is
    ''' chosen or when Val reads the period as 0, which also covers non-numeric text.
    ''' </summary>
    Private Sub CheckBox8_MouseClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox8.MouseClick
        If ComboBox1.SelectedIndex = 0 Or Val(TextBox1.Text) = 0 Then
            Exit Sub
        End If
        Try

            If CheckBox8.Checked Then
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    ' Cycle days here are counted by column offset from the start item, not by
                    ' calendar days as in chechzhouqi. The two agree when the date columns are one
                    ' day apart. Example: start item 3, period 7 marks columns 3, 10, 17 and so
                    ' on.
                    If (i - ComboBox1.SelectedIndex >= 0 And ((i - ComboBox1.SelectedIndex) / Val(TextBox1.Text)) = Int((i - ComboBox1.SelectedIndex) / Val(TextBox1.Text))) Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = True
                    End If
                Next
            Else
                For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                    If (i - ComboBox1.SelectedIndex >= 0 And ((i - ComboBox1.SelectedIndex) / Val(TextBox1.Text)) = Int((i - ComboBox1.SelectedIndex) / Val(TextBox1.Text))) Then
                        DataGridView1.CurrentRow.Cells(i + 1).Value = False
                    End If
                Next
            End If
            ' Cycle days can fall on any weekday, so the weekday boxes are recomputed afterwards.
            checkweek()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears every date cell in the current row and unchecks the weekday boxes; CheckBox8 is left
    ''' as it is.
    ''' </summary>
    Private Sub Button8_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
            DataGridView1.CurrentRow.Cells(i + 1).Value = False
        Next
        CheckBox1.Checked = False
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = False
        CheckBox5.Checked = False
        CheckBox6.Checked = False
        CheckBox7.Checked = False
    End Sub

    ''' <summary>
    ''' Shows GroupBox2 and hides GroupBox1, refreshing the cycle summary for the current row.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        GroupBox2.Visible = True
        GroupBox1.Visible = False
        chechzhouqi()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

    End Sub

    ''' <summary>
    ''' A new start date changes which columns count as cycle days, so both summaries are
    ''' recomputed.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        chechzhouqi()
        checkweek()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Refreshes only once the text parses as a number, so partial input while typing does not
        ' trigger a recompute.
        If IsNumeric(TextBox1.Text) Then
            chechzhouqi()
            checkweek()
        End If
    End Sub

    Private Sub TextBox1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Validated
        chechzhouqi()
        checkweek()
    End Sub

    ''' <summary>
    ''' Focus cannot leave the period box until its text is numeric.
    ''' </summary>
    Private Sub TextBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox1.Validating
        If IsNumeric(TextBox1.Text) = False Then
            e.Cancel = True
            MsgBox("Please input digital here.")
        End If

    End Sub

    ''' <summary>
    ''' Ticks every date cell. CheckBox8 is set only when a real start date is chosen, because with
    ''' "no_definition" there are no cycle days.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
            DataGridView1.CurrentRow.Cells(i + 1).Value = True
        Next
        If ComboBox1.Text <> "no_definition" Then
            CheckBox8.CheckState = CheckState.Checked
        End If

        CheckBox1.CheckState = CheckState.Checked
        CheckBox2.CheckState = CheckState.Checked
        CheckBox3.CheckState = CheckState.Checked
        CheckBox4.CheckState = CheckState.Checked
        CheckBox5.CheckState = CheckState.Checked
        CheckBox6.CheckState = CheckState.Checked
        CheckBox7.CheckState = CheckState.Checked
    End Sub

    ''' <summary>
    ''' Clears every date cell. CheckBox8 is changed only when a real start date is chosen.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
            DataGridView1.CurrentRow.Cells(i + 1).Value = False
        Next
        If ComboBox1.Text <> "no_definition" Then
            CheckBox8.CheckState = CheckState.Unchecked
        End If

        CheckBox1.CheckState = CheckState.Unchecked
        CheckBox2.CheckState = CheckState.Unchecked
        CheckBox3.CheckState = CheckState.Unchecked
        CheckBox4.CheckState = CheckState.Unchecked
        CheckBox5.CheckState = CheckState.Unchecked
        CheckBox6.CheckState = CheckState.Unchecked
        CheckBox7.CheckState = CheckState.Unchecked
    End Sub

    Private Sub SecectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecectToolStripMenuItem.Click
        Try
            ' Commits any pending check-box edit first, so it cannot override the values written
            ' below.
            DataGridView1.EndEdit()
            For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                DataGridView1.CurrentRow.Cells(i + 1).Value = True
            Next
            If ComboBox1.Text <> "no_definition" Then
                CheckBox8.CheckState = CheckState.Checked
            End If

            CheckBox1.CheckState = CheckState.Checked
            CheckBox2.CheckState = CheckState.Checked
            CheckBox3.CheckState = CheckState.Checked
            CheckBox4.CheckState = CheckState.Checked
            CheckBox5.CheckState = CheckState.Checked
            CheckBox6.CheckState = CheckState.Checked
            CheckBox7.CheckState = CheckState.Checked

            DataGridView1.EndEdit()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Menu version of Button12_Click: it clears every date cell of the current row inside a guard,
    ''' so having no current row does nothing.
    ''' </summary>
    Private Sub SelectNoneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectNoneToolStripMenuItem.Click
        Try
            DataGridView1.EndEdit()
            For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                DataGridView1.CurrentRow.Cells(i + 1).Value = False
            Next
            If ComboBox1.Text <> "no_definition" Then
                CheckBox8.CheckState = CheckState.Unchecked
            End If

            CheckBox1.CheckState = CheckState.Unchecked
            CheckBox2.CheckState = CheckState.Unchecked
            CheckBox3.CheckState = CheckState.Unchecked
            CheckBox4.CheckState = CheckState.Unchecked
            CheckBox5.CheckState = CheckState.Unchecked
            CheckBox6.CheckState = CheckState.Unchecked
            CheckBox7.CheckState = CheckState.Unchecked
            DataGridView1.EndEdit()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Flips each date cell of the current row. Both summaries are then recomputed, since any
    ''' weekday or cycle state may change.
    ''' </summary>
    Private Sub InvertSelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvertSelectionToolStripMenuItem.Click
        Try
            DataGridView1.EndEdit()
            For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                If DataGridView1.CurrentRow.Cells(i + 1).Value = False Then
                    DataGridView1.CurrentRow.Cells(i + 1).Value = True
                Else
                    DataGridView1.CurrentRow.Cells(i + 1).Value = False
                End If
            Next
        Catch ex As Exception

        End Try
        DataGridView1.EndEdit()
        Try

            checkweek()
        Catch ex As Exception

        End Try
        Try
            chechzhouqi()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same inversion as the menu item, but without a guard around the loop, so having no current
    ''' row raises an error here.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        DataGridView1.EndEdit()
        For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
            If DataGridView1.CurrentRow.Cells(i + 1).Value = False Then
                DataGridView1.CurrentRow.Cells(i + 1).Value = True
            Else
                DataGridView1.CurrentRow.Cells(i + 1).Value = False
            End If
        Next
        DataGridView1.EndEdit()
        Try

            checkweek()
        Catch ex As Exception

        End Try
        Try
            chechzhouqi()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the current row's pattern in field a as "0" or "1" per date column. Entry k matches
    ''' date column k + 2, so the pattern fits any row.
    ''' </summary>
    Private Sub CopyRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyRowToolStripMenuItem.Click
        Try
            DataGridView1.EndEdit()
            ReDim a(DataGridView1.CurrentRow.Cells.Count)
            For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                If DataGridView1.CurrentRow.Cells(i + 1).Value = False Then
                    a(i - 1) = "0"
                Else
                    a(i - 1) = "1"
                End If

            Next
            DataGridView1.EndEdit()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PasteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteRowToolStripMenuItem.Click
        DataGridView1.EndEdit()
        Try


            For i = 1 To DataGridView1.CurrentRow.Cells.Count - 2
                ' CBool("0") is False. A stored "0" therefore compares equal and clears the cell,
                ' while "1" converts to True and ticks it.
                If a(i - 1) = CBool("0") Then
                    DataGridView1.CurrentRow.Cells(i + 1).Value = False
                Else
                    DataGridView1.CurrentRow.Cells(i + 1).Value = True
                End If
            Next
        Catch ex As Exception

        End Try

        DataGridView1.EndEdit()
        DataGridView1.EndEdit()
        ' Pasting can change any weekday or cycle day, so both summaries are recomputed, each
        ' guarded separately.
        Try
            checkweek()
        Catch ex As Exception

        End Try
        Try
            chechzhouqi()
        Catch ex As Exception

        End Try
    End Sub


End Class

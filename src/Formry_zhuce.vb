' Edits the employee list held in the jibenxinxi table, shown in DataGridView1 through the binding
' source bs. Load fills the table, and the add and delete buttons change only the in-memory rows.
' Button1 checks each name, rejects duplicates, then writes every change to the database and
' reloads the table. It also stores the new row count in My.Settings. Each time rows are added or
' removed, column 0 is renumbered.
Imports System
Imports System.Xml.Serialization
Imports System.Data.OleDb
Public Class Formry_zhuce

    Private Sub Formry_zhuce_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub Formry_zhuce_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.JibenxinxiTableAdapter.Fill(Me.PaibanDataSet.jibenxinxi)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The row is added through bs, so the current item is a typed jibenxinxi row whose ID can
        ' be set directly.
        bs.AddNew()
        Dim drv As System.Data.DataRowView = CType(bs.Current, System.Data.DataRowView)
        Dim xinxiRow As paibanDataSet.jibenxinxiRow = CType(drv.Row, paibanDataSet.jibenxinxiRow)
        xinxiRow.ID = 0
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If DataGridView1.SelectedRows.Count = 0 Then MsgBox("Please select a employee by click the left of row,Ctrl,Shift and mouse multiselect is workable,and then delete the row by click the delete button or key.。", MsgBoxStyle.OkOnly, "Delete employee") : Exit Sub
        If MsgBox("Are you sure to delete the employee？", MsgBoxStyle.YesNo, "Delete employee") = vbNo Then Exit Sub

        ' Removing a bound grid row removes its data row in memory; the database changes only when
        ' Button1 saves.
        For Each sin As DataGridViewRow In DataGridView1.SelectedRows
            DataGridView1.Rows.Remove(sin)
        Next

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim shumu As Integer = DataGridView1.Rows.Count
        Dim i, j As Integer
        Dim max() As String
        Dim yiwei As String
        For i = 1 To shumu
            For j = 1 To DataGridView1.ColumnCount
                ' Any failed name check shows a message and exits before anything is written, so a
                ' bad row blocks the whole save.
                If Trim(DataGridView1.Rows(i - 1).Cells(1).Value.ToString) = "" Then MsgBox("Employee name is not complete.") : Exit Sub

                yiwei = DataGridView1.Rows(i - 1).Cells(1).Value
                If IsNumeric(yiwei.Chars(0)) Then MsgBox("Employee name can't start with digital.") : Exit Sub
                If InStr(yiwei, "/") > 0 Or InStr(yiwei, "'") > 0 Or InStr(yiwei, "-") > 0 Or InStr(yiwei, "*") > 0 Or InStr(yiwei, "+") > 0 _
                    Or InStr(yiwei, "/") > 0 Or InStr(yiwei, "&") > 0 Or InStr(yiwei, "#") > 0 Then MsgBox("Employee name cant't start with special character") : Exit Sub
            Next
        Next

        ReDim max(bs.Count - 1)
        For i = 1 To bs.Count
            max(i - 1) = DataGridView1.Rows(i - 1).Cells(1).Value
        Next
        bs.EndEdit()
        ' Sorting puts equal names next to each other; for example, {"Li","Wang","Li"} becomes
        ' {"Li","Li","Wang"}, and the first adjacent pair matches.
        Array.Sort(max)
        If bs.Count >= 2 Then
            For i = 0 To bs.Count - 2
                If max(i) = max(i + 1) Then MsgBox("Some name is repeated.") : Exit Sub
            Next
        End If

        ' Update sends the added, edited and deleted rows to the database, and Fill then reloads
        ' the table from it.
        JibenxinxiTableAdapter.Update(PaibanDataSet.jibenxinxi)
        PaibanDataSet.AcceptChanges()
        JibenxinxiTableAdapter.Fill(PaibanDataSet.jibenxinxi)
        ' The saved count is kept in the renshu setting; the restart message appears only when 50
        ' or fewer employees remain.
        My.Settings.renshu = bs.Count
        My.Settings.Save()
        If bs.Count <= 50 Then MsgBox("Reduce employee_number successful,please restart software.")

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub RedoSerialNo()
        ' For example, after the second of four rows is removed, the remaining three are numbered
        ' 1, 2 and 3.
        For i As Integer = 0 To DataGridView1.RowCount - 1
            DataGridView1(0, i).Value = i + 1
        Next
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        RedoSerialNo()
    End Sub

    Private Sub DataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
        RedoSerialNo()
    End Sub

End Class

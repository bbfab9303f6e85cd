''' <summary>
''' Edits the taizhan table through DataGridView1, which is bound via TaizhanBindingSource and
''' filled from PaibanDataSet by TaizhanTableAdapter. Load fills the grid, calls jiqima, then checks
''' two text files in the system directory. If those checks fail it sets shiyong or opens Formzhuce.
''' Saving happens from Button3 with messages, or silently on closing, and only when every row's
''' second cell is filled and no two names match. Adding or removing rows renumbers column 0, and
''' countall sets taizhan from bsall.
''' </summary>
Public Class Formtz
    Private Sub Formtz_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim i As Integer, j As Integer, name() As String
        ' Any row with an empty second cell ends the handler before saving, but the form still
        ' closes because e.Cancel is never set.
        For i = 1 To DataGridView1.Rows.Count
            For j = 1 To DataGridView1.ColumnCount
                If DataGridView1.Rows(i - 1).Cells(1).Value.ToString = "" Then
                    Exit Sub
                Else
                End If
            Next
        Next
        ReDim name(TaizhanBindingSource.Count - 1)
        For i = 0 To TaizhanBindingSource.Count - 1
            name(i) = DataGridView1.Rows(i).Cells(1).Value
        Next
        ' Sorting puts equal names next to each other, so one pass over neighbours finds
        ' duplicates; {"B","A","B"} becomes {"A","B","B"} and indexes 1 and 2 match.
        Array.Sort(Of String)(name)
        If TaizhanBindingSource.Count >= 2 Then
            For i = 0 To TaizhanBindingSource.Count - 2
                If name(i) = name(i + 1) Then
                    Exit Sub
                End If
            Next
        End If

        TaizhanTableAdapter.Update(PaibanDataSet.taizhan)
        ' tzname is cleared only after a successful save; either check failing leaves it
        ' unchanged.
        tzname = ""

    End Sub
    Private Sub Formtz_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call TaizhanTableAdapter.Fill(PaibanDataSet.taizhan)
        Call jiqima()
        Dim macmd5, macsha1, mac64, fu As String
        Dim bt As Byte()
        Dim bown() As Byte
        Dim cc, num As Integer
        Dim deno As Single
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibanpai.dll") Then
            fu = My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory & "\paibanpai.dll")
            Dim inp As New System.Security.Cryptography.SHA1CryptoServiceProvider
            bt = System.Text.Encoding.UTF8.GetBytes(macode)
            bown = inp.ComputeHash(bt)
            ' Keeps the first 8 Base64 characters of the SHA-1 hash of macode.
            macsha1 = Mid(Convert.ToBase64String(bown), 1, 8)

            mac64 = My.Computer.FileSystem.GetFileInfo(Application.StartupPath & "\auto_shifts_table.exe").Length
            bt = My.Computer.FileSystem.ReadAllBytes(Application.StartupPath & "\auto_shifts_table.exe")

            ' The executable's bytes are Base64-encoded, and that text is hashed with the same
            ' SHA-1 object.
            mac64 = Convert.ToBase64String(bt)
            bt = System.Text.Encoding.UTF8.GetBytes(mac64)
            bown = inp.ComputeHash(bt)
            macmd5 = Mid(Convert.ToBase64String(bown), 1, 8)
            Dim yjjq As String = macsha1 & "riu9jxcvoib87e94" & macmd5
            ' The file must equal the full joined string or, when renshu is at most 50, the two
            ' 8-character parts joined directly. A match returns early and skips the counter check
            ' below.
            If (String.Compare(fu, yjjq) = 0) Or (My.Settings.renshu <= 50 And String.Compare(fu, yjjq.Replace("riu9jxcvoib87e94", "")) = 0) Then
                Exit Sub
            Else
                shiyong = True
                fu = ""
                yjjq = ""
            End If
        End If

        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibancis.dll") Then
            cc = Val(My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory & "\paibancis.dll"))
            ' num is the rounded Integer quotient and deno the exact one, so deno-num is zero only
            ' for whole multiples. 3946 gives 2 and passes, while 2000 gives 1 versus about 1.0137
            ' and fails.
            num = cc / 1973
            deno = cc / 1973
            deno -= num
            If deno <> 0 Or cc > 59190 Or cc < 0 Then
                Dim forb As New Formzhuce
                forb.ShowDialog()
                Me.Close()
            End If
        Else
            ' A missing counter file is created with 59190, which is 30×1973, so it passes the
            ' check on the next load.
            My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory & "\paibancis.dll", "59190", False)
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim i As Integer, j As Integer, name() As String
        For i = 1 To DataGridView1.Rows.Count
            For j = 1 To DataGridView1.ColumnCount
                If DataGridView1.Rows(i - 1).Cells(1).Value.ToString = "" Then
                    MsgBox("台站name没有填全，请检查！", MsgBoxStyle.OkOnly)
                    Exit Sub
                Else
                End If
            Next
        Next
        ReDim name(TaizhanBindingSource.Count - 1)
        For i = 0 To TaizhanBindingSource.Count - 1
            name(i) = DataGridView1.Rows(i).Cells(1).Value
        Next
        Array.Sort(Of String)(name)
        If TaizhanBindingSource.Count >= 2 Then
            For i = 0 To TaizhanBindingSource.Count - 2
                If name(i) = name(i + 1) Then
                    MsgBox("台站名有重复项，请检查！")
                    Exit Sub
                End If
            Next
        End If

        TaizhanTableAdapter.Update(PaibanDataSet.taizhan)
        ' After saving, the table is reloaded so the grid shows the stored rows.
        TaizhanTableAdapter.Fill(PaibanDataSet.taizhan)

    End Sub

    Private Sub RedoSerialNo()
        For i As Integer = 0 To DataGridView1.RowCount - 1
            ' Column 0 holds each row's 1-based position and is rewritten after every add or
            ' remove.
            DataGridView1.Item(0, i).Value = (i + 1)
        Next
    End Sub

    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        RedoSerialNo()
    End Sub

    Private Sub DataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
        RedoSerialNo()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TaizhanBindingSource.AddNew()
        Dim na As System.Data.DataRowView = CType(TaizhanBindingSource.Current, System.Data.DataRowView)
        Dim noo As paibanDataSet.taizhanRow = CType(na.Row, paibanDataSet.taizhanRow)
        ' AddNew makes the new row current, and MoveFirst then moves the position back to the
        ' first row.
        TaizhanBindingSource.MoveFirst()
    End Sub
    Private Sub countall()

        If bsall.Count = 0 Then
            taizhan = 0


            Exit Sub
        End If
        Dim num As Integer, row As paibanDataSet.taizhanRow, dd() As String
        ReDim dd(bsall.Count - 1)
        ' Current is read row by row, so the walk must start at the first row; it leaves bsall on
        ' its last row.
        bsall.MoveFirst()
        For num = 1 To bsall.Count
            Dim rowView As DataRowView
            rowView = bsall.Current
            row = rowView.Row
            dd(num - 1) = row.ID

            bsall.MoveNext()
        Next
        Array.Sort(Of String)(dd)
        ' Because the sort compares text, IDs "3", "12", "7" sort to "12", "3", "7", and taizhan
        ' receives "7".
        taizhan = dd(bsall.Count - 1)
    End Sub
End Class

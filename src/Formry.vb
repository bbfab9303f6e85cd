''' <summary>
''' Maintains the employee table (jibenxinxi) through the binding source bs and DataGridView1, and
''' saves changes through JibenxinxiTableAdapter. A save happens only after names pass validation.
''' Moving a row up or down swaps every data field between two adjacent rows but leaves each row's
''' IDID in place. Each move records the (IDID, IDID) pair in the shared ididmap/ididmapindex state,
''' and ididsw later swaps the same IDs inside the '@'-delimited lists in renyuanzu and
''' paichutiaojian, so references keep pointing at the same employee data. Loading also runs usage
''' checks that set shiyong, and it may open Formzhuce with the main form's menu and toolbar
''' disabled.
''' </summary>
Public Class Formry

    ''' <summary>
    ''' Once the form has closed it is disposed, so its adapters, dataset and controls are released.
    ''' </summary>
    Private Sub Formry_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' Saves silently on close, but only when every name is non-blank, does not start with a digit
    ''' and is unique. On any failure it returns without saving and without setting e.Cancel, so the
    ''' form still closes and the pending edits are not written.
    ''' </summary>
    Private Sub Formry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim nametable() As String
        For i = 1 To DataGridView1.Rows.Count
            For j = 1 To DataGridView1.ColumnCount
                ' An unsaved new row holding DBNull gives "" from ToString, so it counts as blank
                ' here.
                If Trim(DataGridView1.Rows(i - 1).Cells(1).Value.ToString) = "" Then
                    Exit Sub
                End If
                Dim s As String = DataGridView1.Rows(i - 1).Cells(1).Value
                If IsNumeric(s.Chars(0)) Then
                    Exit Sub
                End If
            Next
        Next
        ' Grid row i-1 is assumed to be the same record as bs item i-1, so the array is sized from
        ' bs but filled from the grid.
        ReDim nametable(bs.Count - 1)
        For i = 1 To bs.Count
            nametable(i - 1) = DataGridView1.Rows(i - 1).Cells(1).Value
        Next
        bs.EndEdit()
        ' Sorting puts duplicates next to each other, so one pass over neighbours finds any
        ' repeat: {"Wu","Li","Wu"} sorts to {"Li","Wu","Wu"}, and i=1 matches.
        Array.Sort(nametable)
        If bs.Count >= 2 Then
            For i = 0 To bs.Count - 2
                If nametable(i) = nametable(i + 1) Then
                    Exit Sub
                End If
            Next
        End If
        ' The employee rows are written before ididsw rewrites the references that depend on the
        ' moved positions.
        JibenxinxiTableAdapter.Update(Me.PaibanDataSet.jibenxinxi)
        ididsw()

    End Sub

    Private Sub Formry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        JibenxinxiTableAdapter.Fill(Me.PaibanDataSet.jibenxinxi)


        ' -1 means no recorded row moves; each move pre-increments this before writing a pair.
        ididmapindex = -1

        ' Both file dialogs start in the user's Documents folder.
        op.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        sd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        ' jiqima runs before the hash of macode below.
        jiqima()

        ' This block runs when the marker file exists in the system directory or the setting
        ' differs from "13". "13" also serves as the fallback when either source cannot be read.
        If (My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibanpai.dll") = True) Or (My.Settings.paibanpai <> "13") Then
            Dim tempsort1 As String
            Dim tempsort2 As String
            Try
                tempsort2 = My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory & "\paibanpai.dll")
            Catch ex As Exception
                tempsort2 = "13"
            End Try
            Try
                tempsort1 = My.Settings.paibanpai
            Catch ex As Exception
                tempsort1 = "13"
            End Try
            ' When the two sources disagree, the file value wins unless it is the fallback "13".
            If (tempsort2 <> tempsort1) And (tempsort2 <> "13") Then
                tempsort1 = tempsort2
            End If
            Dim tempsorStr As String
            ' The expected value is the first 8 Base64 characters of SHA-1 over macode, then the
            ' fixed separator, then the first 8 Base64 characters of SHA-1 over the Base64 text of
            ' the executable's bytes. Any change to the executable file therefore changes the
            ' expected value.
            Dim sha1 As New System.Security.Cryptography.SHA1CryptoServiceProvider()
            Dim hashInput As Byte() = System.Text.Encoding.UTF8.GetBytes(macode)
            Dim hashOutput As Byte() = sha1.ComputeHash(hashInput)
            Dim codePart As String = Mid(System.Convert.ToBase64String(hashOutput), 1, 8)
            Dim exeText As String = CStr(My.Computer.FileSystem.GetFileInfo(Application.StartupPath & "\auto_shifts_table.exe").Length)
            Dim exeBytes As Byte() = My.Computer.FileSystem.ReadAllBytes(Application.StartupPath & "\auto_shifts_table.exe")
            exeText = System.Convert.ToBase64String(exeBytes)
            hashInput = System.Text.Encoding.UTF8.GetBytes(exeText)
            hashOutput = sha1.ComputeHash(hashInput)
            Dim exePart As String = Mid(System.Convert.ToBase64String(hashOutput), 1, 8)
            tempsorStr = codePart + "riu9jxcvoib87e94" + exePart
            ' A full match passes. When the saved employee count renshu (written by Button1) is at
            ' most 50, the 16-character form without the separator also passes. On a match shiyong
            ' becomes False and all later checks are skipped.
            If (String.Compare(tempsort1, tempsorStr) = 0) Or ((My.Settings.renshu <= 50) And (String.Compare(tempsort1, tempsorStr.Replace("riu9jxcvoib87e94", "")) = 0)) Then
                shiyong = False
                Exit Sub
            End If
            tempsort1 = ""
            tempsorStr = ""
        End If
        ' Reached only when the check above did not match or was not run.
        shiyong = True
        ' A "sorry" marker in either the file or the setting locks the main form's menu and
        ' toolbar and opens Formzhuce modally. Load ends after that dialog closes.
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibansor.dll") = True Or (My.Settings.paibansor = "sorry") Then
            Dim form As New Formzhuce
            Form1.MenuStrip1.Enabled = False
            Form1.ToolStrip1.Enabled = False
            form.ShowDialog()
            Exit Sub
        End If

        Dim tempc1 As Integer = 13
        Dim tempsor1 As Boolean = False
        ' On a first run, when there is no file and the setting is still "59190", the else branch
        ' writes "59190" to both places. Later runs validate the stored value.
        If (My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibancis.dll") = True) Or (My.Settings.paibanci <> "59190") Then
            Dim ii As Integer
            Dim s As String = My.User.Name
            Try
                ' Val gives 0 for text that is not numeric, so a garbled file yields 0 rather than
                ' the fallback 13.
                ii = Val(My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory & "\paibancis.dll"))
            Catch ex As Exception
                ii = 13
            End Try
            Try
                tempc1 = Val(My.Settings.paibanci)
            Catch ex As Exception
                tempc1 = 13
            End Try

            ' The same precedence rule as above: the file value wins unless it equals the
            ' fallback.
            If (ii <> tempc1) And (ii <> 13) Then
                tempc1 = ii
            End If

            Dim temppp As Integer

            ' Assigning the Double quotient to an Integer rounds it, and the Single copy keeps the
            ' fraction. Their difference is zero only for exact multiples of 1973: 3946 gives
            ' 2.0-2=0, while 3950 gives about 2.002-2, which is not zero.
            temppp = tempc1 / 1973

            Dim temppp1 As Single
            temppp1 = tempc1 / 1973
            temppp1 = temppp1 - temppp

            If (temppp1 <> 0) Or (tempc1 > 59190) Or (tempc1 < 0) Then
                ' Writing to the system directory may fail without rights; the error is ignored
                ' and the setting below is still saved.
                Try
                    My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory & "\paibansor.dll", "sorry", False)
                Catch ex As Exception

                End Try
                My.Settings.paibansor = "sorry"
                My.Settings.Save()
                Dim form2 As New Formzhuce
                Form1.MenuStrip1.Enabled = False
                Form1.ToolStrip1.Enabled = False
                form2.ShowDialog()
            End If
        Else
            Try
                My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory & "\paibancis.dll", "59190", False)
                My.Settings.paibanci = "59190"
                My.Settings.Save()
            Catch ex As Exception

            End Try
        End If


    End Sub

    ''' <summary>
    ''' This is the explicit save. It applies the same checks as closing, plus a character check,
    ''' and shows a message for the first failure found.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim nametable() As String
        For i = 1 To DataGridView1.Rows.Count
            For j = 1 To DataGridView1.ColumnCount
                If Trim(DataGridView1.Rows(i - 1).Cells(1).Value.ToString) = "" Then
                    MsgBox("Employee name is not complete.")
                    Exit Sub
                End If
                Dim s As String = DataGridView1.Rows(i - 1).Cells(1).Value
                If IsNumeric(s.Chars(0)) Then
                    MsgBox("Employee name can't start with digital.")
                    Exit Sub
                End If

                ' A name containing any of / ' - * + & # is rejected.
                If (InStr(s, "/") > 0) Or (InStr(s, "'") > 0) Or (InStr(s, "-") > 0) Or (InStr(s, "*") > 0) Or (InStr(s, "+") > 0) Or (InStr(s, "/") > 0) Or (InStr(s, "&") > 0) Or (InStr(s, "#") > 0) Then
                    MsgBox("Employee name can't include special character.")

                    Exit Sub
                End If

            Next
        Next
        ReDim nametable(bs.Count - 1)
        For i = 1 To bs.Count
            nametable(i - 1) = DataGridView1.Rows(i - 1).Cells(1).Value
        Next
        bs.EndEdit()
        Array.Sort(nametable)
        If bs.Count >= 2 Then
            For i = 0 To bs.Count - 2
                If nametable(i) = nametable(i + 1) Then
                    MsgBox("Employee name is repeated.")
                    Exit Sub
                End If
            Next
        End If
        JibenxinxiTableAdapter.Update(Me.PaibanDataSet.jibenxinxi)
        ' After Update, AcceptChanges marks every row unchanged so the following Fill does not
        ' meet pending edits.
        PaibanDataSet.AcceptChanges()

        ' Reloading picks up the values the database assigned to the new rows.
        JibenxinxiTableAdapter.Fill(Me.PaibanDataSet.jibenxinxi)

        ' The saved count is what the load check compares against 50.
        My.Settings.renshu = bs.Count
        My.Settings.Save()

        ididsw()

        ' These were disabled by Button2 while an unsaved row existed; a successful save turns
        ' them back on.
        Button5.Enabled = True
        Button6.Enabled = True
    End Sub

    Private Sub CBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Writes a 1-based running number into column 0 of every grid row. After deleting the second
    ''' of three rows, the remaining rows read 1 and 2.
    ''' </summary>
    Private Sub RedoSerialNo()
        Dim i As Integer
        For i = 0 To DataGridView1.RowCount - 1
            DataGridView1(0, i).Value = i + 1
        Next
    End Sub

    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        RedoSerialNo()
    End Sub

    Private Sub DataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
        RedoSerialNo()
    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' AddNew makes the new row current, so bs.Current is that row; its ID is set to 0 until
        ' the save and reload.
        bs.AddNew()
        Dim s As Data.DataRowView = bs.Current
        Dim r1 As paibanDataSet.jibenxinxiRow = s.Row
        r1.ID = 0
        ' Moving rows stays off until Button1 saves the new row.
        Button5.Enabled = False
        Button6.Enabled = False
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Only whole rows chosen through the row header count as selected.
        If DataGridView1.SelectedRows.Count = 0 Then
            MsgBox("Please select a employee by click the left of row,Ctrl,Shift and mouse multiselect is workable,and then delete the row by click the delete button or key.", , "Delete employee")
            Exit Sub
        End If
        If MsgBox("Are you sure to delete the employee？", MsgBoxStyle.YesNo, "Delete employee") = MsgBoxResult.No Then Exit Sub
        ' Rows are removed from the grid and its bound data only; the database changes on the next
        ' save or on close.
        For Each r As DataGridViewRow In DataGridView1.SelectedRows
            DataGridView1.Rows.Remove(r)
        Next

    End Sub

    Private Sub Button3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseEnter
        ' Toggling Active off and on resets the tooltip so that it shows again each time the
        ' pointer enters.
        ToolTip1.Active = False
        ToolTip1.Active = True


    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves the current employee up one place. It copies the 23 named fields of the current and
    ''' previous rows into st1 and st2 and writes them back swapped. IDID is not copied, so each
    ''' position keeps its IDID. At position 3, for example, the data of rows 3 and 2 trade places
    ''' and the selection ends on row 2.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim s As Data.DataRowView
        Dim st1 As Object() = New Object(25) {}
        Dim st2 As Object() = New Object(25) {}
        Dim tempz As Object = ""

        ' Nothing happens on an empty list or when the first row is already selected.
        If bs.Count = 0 Then Exit Sub
        If bs.Position = 0 Then Exit Sub

        s = bs.Current
        st1(0) = s.Row("ID")
        st1(1) = s.Row("name")
        st1(2) = s.Row("age")
        st1(3) = s.Row("sex")
        st1(4) = s.Row("jiguan")
        st1(5) = s.Row("zhengzhi")
        st1(6) = s.Row("zhicheng")
        st1(7) = s.Row("banshukongjian")
        st1(8) = s.Row("qianyibanxuhao")
        st1(9) = s.Row("jiatingzhuzhi")
        st1(10) = s.Row("suoshuzuID")
        st1(11) = s.Row("zuijinzhibanshijian")
        st1(12) = s.Row("zuijinbanciID")
        st1(13) = s.Row("lianxutianshu")
        st1(14) = s.Row("julixiangliang")
        st1(15) = s.Row("zhibancishu")
        st1(16) = s.Row("suoshutaizhan")
        st1(17) = s.Row("worktime")
        st1(18) = s.Row("lxzb1")
        st1(19) = s.Row("lxxx1")
        st1(20) = s.Row("zbcs")
        st1(21) = s.Row("zbid")
        st1(22) = s.Row("zbmin")
        ididmapindex = ididmapindex + 1
        ' The pair is (IDID of the row moving up, IDID of the row above). ididsw swaps these two
        ' IDs in the reference lists.
        ididmap(ididmapindex, 0) = s.Row("IDID")

        bs.MovePrevious()
        s = bs.Current

        st2(0) = s.Row("ID")
        st2(1) = s.Row("name")
        st2(2) = s.Row("age")
        st2(3) = s.Row("sex")
        st2(4) = s.Row("jiguan")
        st2(5) = s.Row("zhengzhi")
        st2(6) = s.Row("zhicheng")
        st2(7) = s.Row("banshukongjian")
        st2(8) = s.Row("qianyibanxuhao")
        st2(9) = s.Row("jiatingzhuzhi")
        st2(10) = s.Row("suoshuzuID")
        st2(11) = s.Row("zuijinzhibanshijian")
        st2(12) = s.Row("zuijinbanciID")
        st2(13) = s.Row("lianxutianshu")
        st2(14) = s.Row("julixiangliang")
        st2(15) = s.Row("zhibancishu")
        st2(16) = s.Row("suoshutaizhan")
        st2(17) = s.Row("worktime")
        st2(18) = s.Row("lxzb1")
        st2(19) = s.Row("lxxx1")
        st2(20) = s.Row("zbcs")
        st2(21) = s.Row("zbid")
        st2(22) = s.Row("zbmin")
        ididmap(ididmapindex, 1) = s.Row("IDID")

        ' The previous row, now current, receives the moving row's data.
        s.Row("ID") = st1(0)
        s.Row("name") = st1(1)
        s.Row("age") = st1(2)
        s.Row("sex") = st1(3)
        s.Row("jiguan") = st1(4)
        s.Row("zhengzhi") = st1(5)
        s.Row("zhicheng") = st1(6)
        s.Row("banshukongjian") = st1(7)
        s.Row("qianyibanxuhao") = st1(8)
        s.Row("jiatingzhuzhi") = st1(9)
        s.Row("suoshuzuID") = st1(10)
        s.Row("zuijinzhibanshijian") = st1(11)
        s.Row("zuijinbanciID") = st1(12)
        s.Row("lianxutianshu") = st1(13)
        s.Row("julixiangliang") = st1(14)
        s.Row("zhibancishu") = st1(15)
        s.Row("suoshutaizhan") = st1(16)
        s.Row("worktime") = st1(17)
        s.Row("lxzb1") = st1(18)
        s.Row("lxxx1") = st1(19)
        s.Row("zbcs") = st1(20)
        s.Row("zbid") = st1(21)
        s.Row("zbmin") = st1(22)
        ' Return to the original position to write the previous row's data there.
        bs.MoveNext()
        s = bs.Current
        s.Row("ID") = st2(0)
        s.Row("name") = st2(1)
        s.Row("age") = st2(2)
        s.Row("sex") = st2(3)
        s.Row("jiguan") = st2(4)
        s.Row("zhengzhi") = st2(5)
        s.Row("zhicheng") = st2(6)
        s.Row("banshukongjian") = st2(7)
        s.Row("qianyibanxuhao") = st2(8)
        s.Row("jiatingzhuzhi") = st2(9)
        s.Row("suoshuzuID") = st2(10)
        s.Row("zuijinzhibanshijian") = st2(11)
        s.Row("zuijinbanciID") = st2(12)
        s.Row("lianxutianshu") = st2(13)
        s.Row("julixiangliang") = st2(14)
        s.Row("zhibancishu") = st2(15)
        s.Row("suoshutaizhan") = st2(16)
        s.Row("worktime") = st2(17)
        s.Row("lxzb1") = st2(18)
        s.Row("lxxx1") = st2(19)
        s.Row("zbcs") = st2(20)
        s.Row("zbid") = st2(21)
        s.Row("zbmin") = st2(22)
        ' End on the upper row so the selection follows the moved employee.
        bs.MovePrevious()
        bs.EndEdit()
    End Sub

    ''' <summary>
    ''' Moves the current employee down one place. It mirrors Button5: the data of the current and
    ''' next rows is swapped, the IDID pair is recorded, and the selection ends on the lower row.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim s As Data.DataRowView
        Dim st1 As Object() = New Object(25) {}
        Dim st2 As Object() = New Object(25) {}
        Dim tempz As Object = ""
        If bs.Count = 0 Then Exit Sub
        ' Nothing happens on an empty list or when the last row is already selected.
        If bs.Position = bs.Count - 1 Then Exit Sub
        s = bs.Current
        st1(0) = s.Row("ID")
        st1(1) = s.Row("name")
        st1(2) = s.Row("age")
        st1(3) = s.Row("sex")
        st1(4) = s.Row("jiguan")
        st1(5) = s.Row("zhengzhi")
        st1(6) = s.Row("zhicheng")
        st1(7) = s.Row("banshukongjian")
        st1(8) = s.Row("qianyibanxuhao")
        st1(9) = s.Row("jiatingzhuzhi")
        st1(10) = s.Row("suoshuzuID")
        st1(11) = s.Row("zuijinzhibanshijian")
        st1(12) = s.Row("zuijinbanciID")
        st1(13) = s.Row("lianxutianshu")
        st1(14) = s.Row("julixiangliang")
        st1(15) = s.Row("zhibancishu")
        st1(16) = s.Row("suoshutaizhan")
        st1(17) = s.Row("worktime")
        st1(18) = s.Row("lxzb1")
        st1(19) = s.Row("lxxx1")
        st1(20) = s.Row("zbcs")
        st1(21) = s.Row("zbid")
        st1(22) = s.Row("zbmin")
        ididmapindex = ididmapindex + 1
        ididmap(ididmapindex, 0) = s.Row("IDID")
        bs.MoveNext()
        s = bs.Current
        st2(0) = s.Row("ID")
        st2(1) = s.Row("name")
        st2(2) = s.Row("age")
        st2(3) = s.Row("sex")
        st2(4) = s.Row("jiguan")
        st2(5) = s.Row("zhengzhi")
        st2(6) = s.Row("zhicheng")
        st2(7) = s.Row("banshukongjian")
        st2(8) = s.Row("qianyibanxuhao")
        st2(9) = s.Row("jiatingzhuzhi")
        st2(10) = s.Row("suoshuzuID")
        st2(11) = s.Row("zuijinzhibanshijian")
        st2(12) = s.Row("zuijinbanciID")
        st2(13) = s.Row("lianxutianshu")
        st2(14) = s.Row("julixiangliang")
        st2(15) = s.Row("zhibancishu")
        st2(16) = s.Row("suoshutaizhan")
        st2(17) = s.Row("worktime")
        st2(18) = s.Row("lxzb1")
        st2(19) = s.Row("lxxx1")
        st2(20) = s.Row("zbcs")
        st2(21) = s.Row("zbid")
        st2(22) = s.Row("zbmin")
        ididmap(ididmapindex, 1) = s.Row("IDID")

        s.Row("ID") = st1(0)
        s.Row("name") = st1(1)
        s.Row("age") = st1(2)
        s.Row("sex") = st1(3)
        s.Row("jiguan") = st1(4)
        s.Row("zhengzhi") = st1(5)
        s.Row("zhicheng") = st1(6)
        s.Row("banshukongjian") = st1(7)
        s.Row("qianyibanxuhao") = st1(8)
        s.Row("jiatingzhuzhi") = st1(9)
        s.Row("suoshuzuID") = st1(10)
        s.Row("zuijinzhibanshijian") = st1(11)
        s.Row("zuijinbanciID") = st1(12)
        s.Row("lianxutianshu") = st1(13)
        s.Row("julixiangliang") = st1(14)
        s.Row("zhibancishu") = st1(15)
        s.Row("suoshutaizhan") = st1(16)
        s.Row("worktime") = st1(17)
        s.Row("lxzb1") = st1(18)
        s.Row("lxxx1") = st1(19)
        s.Row("zbcs") = st1(20)
        s.Row("zbid") = st1(21)
        s.Row("zbmin") = st1(22)
        ' Step back to the original row to give it the next row's data.
        bs.MovePrevious()
        s = bs.Current
        s.Row("ID") = st2(0)
        s.Row("name") = st2(1)
        s.Row("age") = st2(2)
        s.Row("sex") = st2(3)
        s.Row("jiguan") = st2(4)
        s.Row("zhengzhi") = st2(5)
        s.Row("zhicheng") = st2(6)
        s.Row("banshukongjian") = st2(7)
        s.Row("qianyibanxuhao") = st2(8)
        s.Row("jiatingzhuzhi") = st2(9)
        s.Row("suoshuzuID") = st2(10)
        s.Row("zuijinzhibanshijian") = st2(11)
        s.Row("zuijinbanciID") = st2(12)
        s.Row("lianxutianshu") = st2(13)
        s.Row("julixiangliang") = st2(14)
        s.Row("zhibancishu") = st2(15)
        s.Row("suoshutaizhan") = st2(16)
        s.Row("worktime") = st2(17)
        s.Row("lxzb1") = st2(18)
        s.Row("lxxx1") = st2(19)
        s.Row("zbcs") = st2(20)
        s.Row("zbid") = st2(21)
        s.Row("zbmin") = st2(22)
        ' End on the lower row so the selection follows the moved employee.
        bs.MoveNext()
        bs.EndEdit()

    End Sub

    Private Sub ididsw()
        ' With no recorded moves there is nothing to rewrite.
        If ididmapindex = -1 Then Exit Sub

        ' The group table is reloaded first so the swaps work on stored values.
        RenyuanzuTableAdapter.Fill(Me.PaibanDataSet.renyuanzu)
        bsrenyuanzu.MoveFirst()
        ' The loop walks the rows by moving the current position one step, Count times, starting
        ' from the first row.
        For j = 1 To bsrenyuanzu.Count
            Dim s As Data.DataRowView
            s = bsrenyuanzu.Current
            For i = 0 To ididmapindex
                ' The swap goes through the @temp@ placeholder because replacing a with b and then
                ' b with a would turn both into a. With pair (5,7), "@5@@7@" becomes "@temp@@7@",
                ' then "@temp@@5@", then "@7@@5@".
                s.Row("baohanrenyuan") = s.Row("baohanrenyuan").ToString.Replace("@" + ididmap(i, 0) + "@", "@temp@")

                s.Row("baohanrenyuan") = s.Row("baohanrenyuan").ToString.Replace("@" + ididmap(i, 1) + "@", "@" + ididmap(i, 0) + "@")

                s.Row("baohanrenyuan") = s.Row("baohanrenyuan").ToString.Replace("@temp@", "@" + ididmap(i, 1) + "@")
            Next
            bsrenyuanzu.MoveNext()
        Next
        RenyuanzuTableAdapter.Update(Me.PaibanDataSet.renyuanzu)
        RenyuanzuTableAdapter.Fill(Me.PaibanDataSet.renyuanzu)

        PaichutiaojianTableAdapter.Fill(Me.PaibanDataSet.paichutiaojian)
        bsrule.MoveFirst()
        For j = 1 To bsrule.Count
            Dim s As Data.DataRowView
            s = bsrule.Current
            For i = 0 To ididmapindex
                ' Only rules whose xuandingrenyuanzu is False get their renyuanidid list
                ' rewritten.
                If s.Row("xuandingrenyuanzu") = False Then
                    s.Row("renyuanidid") = s.Row("renyuanidid").ToString.Replace("@" + ididmap(i, 0) + "@", "@temp@")

                    s.Row("renyuanidid") = s.Row("renyuanidid").ToString.Replace("@" + ididmap(i, 1) + "@", "@" + ididmap(i, 0) + "@")

                    s.Row("renyuanidid") = s.Row("renyuanidid").ToString.Replace("@temp@", "@" + ididmap(i, 1) + "@")
                End If
            Next
            bsrule.MoveNext()
        Next
        PaichutiaojianTableAdapter.Update(Me.PaibanDataSet.paichutiaojian)
        PaichutiaojianTableAdapter.Fill(Me.PaibanDataSet.paichutiaojian)

        ' Clearing the map keeps a later call from applying the same swaps a second time.
        ididmapindex = -1
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Imports names from a text file, one per line, split on CRLF, CR or LF.
        If op.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim str As String = My.Computer.FileSystem.ReadAllText(op.FileName)
        Dim strArr As String() = str.Split(New String() {vbCrLf, vbCr, vbLf}, StringSplitOptions.None)
        Dim s As String
        For Each s In strArr
            ' The whole file is rejected before any row is added if any line is longer than 20
            ' characters.
            If s.Length > 20 Then
                MsgBox("The name format is invalid.")
                Exit Sub
            End If
        Next
        For Each s In strArr
            ' Blank and whitespace-only lines are skipped; each other line becomes a new row with
            ' id 0 and that name.
            If s.Trim.Length > 0 Then
                bs.AddNew()
                bs.MoveLast()
                Dim d As Data.DataRowView = bs.Current
                d.Row("id") = 0
                d.Row("name") = s
            End If
        Next
        bs.EndEdit()

        ' Update writes every pending change in the employee table, including unsaved grid edits
        ' and moved rows, not just the imported rows, so the moves are applied to the references.
        JibenxinxiTableAdapter.Update(Me.PaibanDataSet.jibenxinxi)
        JibenxinxiTableAdapter.Fill(Me.PaibanDataSet.jibenxinxi)
        ididsw()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Exports the names in bs order, each followed by CRLF, and overwrites the chosen file.
        If sd.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim s As Data.DataRowView
        Dim str As String = ""
        bs.MoveFirst()
        ' Walking by MoveNext leaves bs positioned on the last row.
        For i As Integer = 1 To bs.Count
            s = bs.Current
            str = str & s.Row("name") & vbCrLf
            bs.MoveNext()
        Next
        My.Computer.FileSystem.WriteAllText(sd.FileName, str, False)
    End Sub
End Class

Public Class Formrule

    ''' <summary>
    ''' FormClosing has already saved the rule table by the time this runs, so disposing here loses
    ''' no edits.
    ''' </summary>
    Private Sub Formrule_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub Formrule_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saves inserts, edits, deletions and reorders whenever the form closes, including the
        ' removals made by Load's name-resolution loop.
        Me.PaichutiaojianTableAdapter.Update(Me.PaibanDataSet.paichutiaojian)
    End Sub

    Private Sub Formrule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' All lookup tables are filled before the rule rows are walked, because the loop below
        ' searches the group, person, date-group and shift sources by idid.
        Me.BancizuTableAdapter.Fill(Me.PaibanDataSet.bancizu)
        Me.RiqizuTableAdapter.Fill(Me.PaibanDataSet.riqizu)
        Me.RenyuanzuTableAdapter.Fill(Me.PaibanDataSet.renyuanzu)
        Me.BanciTableAdapter.Fill(Me.PaibanDataSet.banci)
        Me.RiqileixingTableAdapter.Fill(Me.PaibanDataSet.riqileixing)
        Me.JibenxinxiTableAdapter.Fill(Me.PaibanDataSet.jibenxinxi)
        Me.PaichutiaojianTableAdapter.Fill(Me.PaibanDataSet.paichutiaojian)

        ' Walks the rules by moving the binding source's current position. After RemoveCurrent the
        ' following row becomes current, which is why those branches continue without calling
        ' MoveNext.
        If Me.bs.Count > 0 Then
            Me.bs.MoveFirst()
            For i As Integer = 1 To Me.bs.Count
                Dim drv As System.Data.DataRowView = Me.bs.Current
                ' The wildcard key is stored as both id and display text, so no lookup is needed
                ' for it.
                If drv.Row("renyuanidid") = "@allemployee@" Then
                    drv.Row("renyuan") = "@allemployee@"
                Else
                    Dim drv1 As System.Data.DataRowView
                    If drv.Row("xuandingrenyuanzu") = True Then
                        ' Keys are stored wrapped in '@', so '@17@' is searched as '17'. Find
                        ' returns the matching index or -1.
                        Me.bsrenyuanzu.Position = Me.bsrenyuanzu.Find("idid", drv.Row("renyuanidid").ToString.Replace("@", ""))
                        If Me.bsrenyuanzu.Find("idid", drv.Row("renyuanidid").ToString.Replace("@", "")) = -1 Then
                            ' A rule that points at a group or person that no longer exists is
                            ' dropped from the table. The deletion reaches the database on the
                            ' next adapter Update, such as on close.
                            Me.bs.RemoveCurrent()
                            Continue For
                        End If
                        drv1 = Me.bsrenyuanzu.Current
                        ' The display text is refreshed from the current name on every load, so
                        ' renaming a person or group updates every rule that uses it.
                        drv.Row("renyuan") = drv1.Row("name")
                    Else
                        Me.bsrenyuan.Position = Me.bsrenyuan.Find("idid", drv.Row("renyuanidid").ToString.Replace("@", ""))
                        If Me.bsrenyuan.Find("idid", drv.Row("renyuanidid").ToString.Replace("@", "")) = -1 Then
                            Me.bs.RemoveCurrent()
                            Continue For
                        End If
                        drv1 = Me.bsrenyuan.Current
                        drv.Row("renyuan") = drv1.Row("name")
                    End If
                End If
                ' Only date groups are looked up. A single-date key holds the date text itself
                ' (Button1 builds it as '@' + yyyy-MM-dd + '@'), so riqi keeps its stored value.
                If drv.Row("riqiidid") = "@alldate@" Then
                    drv.Row("riqi") = "@alldate@"
                Else
                    Dim drv1 As System.Data.DataRowView
                    If drv.Row("xuandingriqizu") = True Then
                        Me.bsriqizu.Position = Me.bsriqizu.Find("idid", drv.Row("riqiidid").ToString.Replace("@", ""))
                        If Me.bsriqizu.Find("idid", drv.Row("riqiidid").ToString.Replace("@", "")) = -1 Then
                            Me.bs.RemoveCurrent()
                            Continue For
                        End If
                        drv1 = Me.bsriqizu.Current
                        drv.Row("riqi") = drv1.Row("riqizumingcheng")
                    End If
                End If
                ' Shift keys follow the same pattern as person keys: the wildcard, a shift group
                ' looked up by bancizumingcheng, or a single shift looked up by name.
                If drv.Row("banciidid") = "@allshift@" Then
                    drv.Row("banci") = "@allshift@"
                Else
                    Dim drv1 As System.Data.DataRowView
                    If drv.Row("xuandingbancizu") = True Then
                        Me.bsbancizu.Position = Me.bsbancizu.Find("idid", drv.Row("banciidid").ToString.Replace("@", ""))
                        If Me.bsbancizu.Find("idid", drv.Row("banciidid").ToString.Replace("@", "")) = -1 Then
                            Me.bs.RemoveCurrent()
                            Continue For
                        End If
                        drv1 = Me.bsbancizu.Current
                        drv.Row("banci") = drv1.Row("bancizumingcheng")
                    Else
                        Me.bsbanci.Position = Me.bsbanci.Find("idid", drv.Row("banciidid").ToString.Replace("@", ""))
                        If Me.bsbanci.Find("idid", drv.Row("banciidid").ToString.Replace("@", "")) = -1 Then
                            Me.bs.RemoveCurrent()
                            Continue For
                        End If
                        drv1 = Me.bsbanci.Current
                        drv.Row("banci") = drv1.Row("name")
                    End If
                End If
                ' Advances only when the current row was kept; removed rows skip this through
                ' Continue For.
                Me.bs.MoveNext()
            Next
        End If

        ' The pickers start with single persons, dates and shifts. Dates are formatted as
        ' yyyy-MM-dd to match the date key that Button1 builds. The wildcard entries appear only
        ' in the group lists filled by the radio-button handlers.
        Me.ComboBox1.Items.Clear()
        Me.bsrenyuan.MoveFirst()
        For i As Integer = 1 To Me.bsrenyuan.Count
            Dim drv As System.Data.DataRowView = Me.bsrenyuan.Current
            Dim riqi1 As paibanDataSet.jibenxinxiRow = drv.Row
            Me.ComboBox1.Items.Add(riqi1.name)
            Me.bsrenyuan.MoveNext()
        Next

        Me.ComboBox3.Items.Clear()
        Me.bsdate.MoveFirst()
        For i As Integer = 1 To Me.bsdate.Count
            Dim drv As System.Data.DataRowView = Me.bsdate.Current
            Dim riqi1 As paibanDataSet.riqileixingRow = drv.Row
            Me.ComboBox3.Items.Add(Format(riqi1.riqi, "yyyy-MM-dd"))
            Me.bsdate.MoveNext()
        Next

        Me.ComboBox4.Items.Clear()
        Me.bsbanci.MoveFirst()
        For i As Integer = 1 To Me.bsbanci.Count
            Dim drv As System.Data.DataRowView = Me.bsbanci.Current
            Dim riqi1 As paibanDataSet.banciRow = drv.Row
            Me.ComboBox4.Items.Add(riqi1.name)
            Me.bsbanci.MoveNext()
        Next

        '添加一段代码以诊断用户使用期限
        jiqima()
        ' The check runs when the paibanpai file exists in the system directory or the saved
        ' setting differs from '13'. A read failure on either source falls back to '13'. A
        ' readable file whose text differs from the setting overrides the setting.
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibanpai.dll") Or My.Settings.paibanpai <> "13" Then
            Dim ffa As String
            Dim ffb As String
            Try
                ffa = My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory & "\paibanpai.dll")
            Catch ex As Exception
                ffa = "13"
            End Try
            Try
                ffb = My.Settings.paibanpai
            Catch ex As Exception
                ffb = "13"
            End Try
            If ffa <> ffb And ffa <> "13" Then ffb = ffa

            ' myd1 is the first 8 characters of the Base64 form of the SHA-1 hash of macode.
            Dim algorithm = New System.Security.Cryptography.SHA1CryptoServiceProvider
            Dim byt = System.Text.UTF8Encoding.UTF8.GetBytes(macode)
            Dim mya = algorithm.ComputeHash(byt)
            Dim myd1 As String = Mid(Convert.ToBase64String(mya), 1, 8)

            ' myt is overwritten two lines below, so its length value is never used. myd2 hashes
            ' the Base64 text of the executable's bytes, so any change to that file changes the
            ' expected code.
            Dim myt As String = My.Computer.FileSystem.GetFileInfo(Application.StartupPath & "\auto_shifts_table.exe").Length
            Dim myb() As Byte = My.Computer.FileSystem.ReadAllBytes(Application.StartupPath & "\auto_shifts_table.exe")
            myt = Convert.ToBase64String(myb)
            byt = System.Text.UTF8Encoding.UTF8.GetBytes(myt)
            mya = algorithm.ComputeHash(byt)
            Dim myd2 As String = Mid(Convert.ToBase64String(mya), 1, 8)

            ' The accepted code is myd1, then the fixed separator, then myd2: 8 + 16 + 8 = 32
            ' characters.
            Dim sa As String = myd1 & "riu9jxcvoib87e94" & myd2

            ' The stored value matches either the full code or, only while renshu is at most 50,
            ' myd1 joined directly to myd2. On a match Load exits early with shiyong False and
            ' skips the checks below.
            If String.Compare(ffb, sa) = 0 Or (My.Settings.renshu <= 50 And String.Compare(ffb, sa.Replace("riu9jxcvoib87e94", "")) = 0) Then
                shiyong = False
                Exit Sub
            Else
                ffb = ""
                sa = ""
            End If
        End If
        ' Reached when the first check did not run or its value did not match.
        shiyong = True

        ' A 'sorry' marker in either the system-directory file or the settings disables Form1's
        ' menu and toolbar and shows Formzhuce modally. Load then stops.
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibansor.dll") Or My.Settings.paibansor = "sorry" Then
            Dim ff As New Formzhuce
            Form1.MenuStrip1.Enabled = False
            Form1.ToolStrip1.Enabled = False
            ff.ShowDialog()
            Exit Sub
        End If

        Dim mk_croot As Boolean = False
        Dim ff1 As Integer
        Dim ff3 As Single
        ' The counter check runs when the paibancis file exists or the setting differs from
        ' '59190'. Val parses the leading number and yields 0 for non-numeric text. As above, a
        ' readable file value overrides the setting.
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibancis.dll") Or My.Settings.paibanci <> "59190" Then
            Dim userna = My.User.Name
            Dim ffa As Integer
            Dim ffb As Integer = 13
            Try
                ffa = Val(My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory & "\paibancis.dll"))
            Catch ex As Exception
                ffa = 13
            End Try
            Try
                ffb = Val(My.Settings.paibanci)
            Catch ex As Exception
                ffb = 13
            End Try

            If ffa <> ffb And ffa <> 13 Then ffb = ffa

            ' The value passes only if it divides by 1973 with no remainder and lies between 0 and
            ' 59190. For example, 3946 gives ff1 = 2 and ff3 = 2.0, so the difference is 0 and it
            ' passes. 5000 gives 2.534…, which ff1 rounds to 3, so ff3 - ff1 ≈ -0.466 and it
            ' fails.
            ff1 = ffb / 1973
            ff3 = ffb / 1973
            ff3 = ff3 - ff1
            ' On failure the 'sorry' marker is written to both the file and the settings, so the
            ' earlier check blocks every later load as well.
            If ff3 <> 0 Or ffb > 59190 Or ffb < 0 Then
                Try
                    My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory & "\paibansor.dll", "sorry", False)
                Catch ex As Exception
                End Try
                My.Settings.paibansor = "sorry"
                My.Settings.Save()
                Dim ff As New Formzhuce
                Form1.MenuStrip1.Enabled = False
                Form1.ToolStrip1.Enabled = False
                ff.ShowDialog()
            End If
        Else
            ' When neither condition holds, the file is created with the setting's value. Write
            ' errors, such as no access to the system directory, are ignored.
            Try
                My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory & "\paibancis.dll", "59190", False)
                My.Settings.paibanci = "59190"
                My.Settings.Save()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.GroupBox4.Visible = True
    End Sub

    ''' <summary>
    ''' Builds a rule from the four pickers. Each choice is stored twice: the visible text in
    ''' renyuan, riqi and banci, and an '@'-wrapped key in the idid columns, which Load uses to
    ''' rebuild the text.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' All four pickers are required, including paizai in ComboBox2.
        If Me.ComboBox1.Text = "" Or Me.ComboBox2.Text = "" Or Me.ComboBox3.Text = "" Or Me.ComboBox4.Text = "" Then
            MsgBox("Some content not complete.")
            Exit Sub
        End If
        Dim renyuantext, banciidid, riqiidid As String
        If Me.ComboBox1.Text = "@allemployee@" Then
            renyuantext = "@allemployee@"
        Else
            Dim drv As System.Data.DataRowView
            If Me.RadioButton2.Checked = True Then
                ' Find returns the first row with a matching name, so duplicate group names always
                ' resolve to the earlier group's idid.
                Me.bsrenyuanzu.Position = Me.bsrenyuanzu.Find("name", Me.ComboBox1.Text)
                drv = Me.bsrenyuanzu.Current
                renyuantext = "@" & drv.Row("idid") & "@"
            Else
                Me.bsrenyuan.Position = Me.bsrenyuan.Find("name", Me.ComboBox1.Text)
                drv = Me.bsrenyuan.Current
                renyuantext = "@" & drv.Row("idid") & "@"
            End If
        End If

        If Me.ComboBox3.Text = "@alldate@" Then
            riqiidid = "@alldate@"
        Else
            Dim drv As System.Data.DataRowView
            If Me.RadioButton4.Checked = True Then
                Me.bsriqizu.Position = Me.bsriqizu.Find("riqizumingcheng", Me.ComboBox3.Text)
                drv = Me.bsriqizu.Current
                riqiidid = "@" & drv.Row("idid") & "@"
            Else
                ' A single date has no id lookup. The key is the picked date text itself, for
                ' example '@2024-03-01@'.
                riqiidid = "@" & Me.ComboBox3.Text & "@"
            End If
        End If

        If Me.ComboBox4.Text = "@allshift@" Then
            banciidid = "@allshift@"
        Else
            Dim drv As System.Data.DataRowView
            If Me.RadioButton6.Checked = True Then
                Me.bsbancizu.Position = Me.bsbancizu.Find("bancizumingcheng", Me.ComboBox4.Text)
                drv = Me.bsbancizu.Current
                banciidid = "@" & drv.Row("idid") & "@"
            Else
                Me.bsbanci.Position = Me.bsbanci.Find("name", Me.ComboBox4.Text)
                drv = Me.bsbanci.Current
                banciidid = "@" & drv.Row("idid") & "@"
            End If
        End If


        ' AddNew makes the new row current, so the typed row read next is the one being filled.
        ' EndEdit then commits it to the table, though not to the database.
        Me.bs.AddNew()

        Dim a As System.Data.DataRowView = Me.bs.Current
        Dim r As paibanDataSet.paichutiaojianRow = a.Row
        r.renyuan = Me.ComboBox1.Text
        r.paizai = Me.ComboBox2.Text
        r.riqi = Me.ComboBox3.Text
        r.banci = Me.ComboBox4.Text
        r.renyuanidid = renyuantext
        r.riqiidid = riqiidid
        r.banciidid = banciidid
        ' These flags record which mode each picker was in, and Load uses them to choose the
        ' source searched for each key.
        r.xuandingrenyuanzu = Me.RadioButton2.Checked
        r.xuandingriqizu = Me.RadioButton4.Checked
        r.xuandingbancizu = Me.RadioButton6.Checked

        Me.bs.EndEdit()
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.GroupBox4.Visible = False
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.PaichutiaojianTableAdapter.Update(Me.PaibanDataSet.paichutiaojian)
        Me.PaibanDataSet.AcceptChanges()
        Me.PaichutiaojianTableAdapter.Fill(Me.PaibanDataSet.paichutiaojian)
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the button is unchecked, so the Else branch restores the
    ''' single-person list whenever the other option is chosen.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Me.ComboBox1.Items.Clear()
        Dim drv As System.Data.DataRowView
        If Me.RadioButton2.Checked = True Then
            Me.ComboBox1.Items.Add("@allemployee@")
            Me.bsrenyuanzu.MoveFirst()
            For i As Integer = 1 To Me.bsrenyuanzu.Count
                drv = Me.bsrenyuanzu.Current
                Dim a As paibanDataSet.renyuanzuRow = drv.Row
                Me.ComboBox1.Items.Add(a.name)
                Me.bsrenyuanzu.MoveNext()
            Next
        Else
            Me.bsrenyuan.MoveFirst()
            For i As Integer = 1 To Me.bsrenyuan.Count
                drv = Me.bsrenyuan.Current
                Dim a As paibanDataSet.jibenxinxiRow = drv.Row
                Me.ComboBox1.Items.Add(a.name)
                Me.bsrenyuan.MoveNext()
            Next
        End If
    End Sub


    ''' <summary>
    ''' Writes changes and clears row states across the whole dataset, then reloads the rules. The
    ''' reloaded rows show the display texts as saved, since name resolution runs only in Load.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.PaichutiaojianTableAdapter.Update(Me.PaibanDataSet.paichutiaojian)
        Me.PaibanDataSet.AcceptChanges()
        Me.PaichutiaojianTableAdapter.Fill(Me.PaibanDataSet.paichutiaojian)
    End Sub

    ''' <summary>
    ''' Switches the date picker between the wildcard plus date-group names and the single dates
    ''' formatted as yyyy-MM-dd.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        Me.ComboBox3.Items.Clear()
        Dim drv As System.Data.DataRowView
        If Me.RadioButton4.Checked = True Then
            Me.ComboBox3.Items.Add("@alldate@")
            Me.bsriqizu.MoveFirst()
            For i As Integer = 1 To Me.bsriqizu.Count
                drv = Me.bsriqizu.Current
                Dim a As paibanDataSet.riqizuRow = drv.Row
                Me.ComboBox3.Items.Add(a.riqizumingcheng)
                Me.bsriqizu.MoveNext()
            Next
        Else
            Me.bsdate.MoveFirst()
            For i As Integer = 1 To Me.bsdate.Count
                drv = Me.bsdate.Current
                Dim a As paibanDataSet.riqileixingRow = drv.Row
                Me.ComboBox3.Items.Add(Format(a.riqi, "yyyy-MM-dd"))
                Me.bsdate.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Switches the shift picker between the wildcard plus shift-group names and the single shift
    ''' names.
    ''' </summary>
    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        Me.ComboBox4.Items.Clear()
        Dim drv As System.Data.DataRowView
        If Me.RadioButton6.Checked = True Then
            Me.ComboBox4.Items.Add("@allshift@")
            Me.bsbancizu.MoveFirst()
            For i As Integer = 1 To Me.bsbancizu.Count
                drv = Me.bsbancizu.Current
                Dim a As paibanDataSet.bancizuRow = drv.Row
                Me.ComboBox4.Items.Add(a.bancizumingcheng)
                Me.bsbancizu.MoveNext()
            Next
        Else
            Me.bsbanci.MoveFirst()
            For i As Integer = 1 To Me.bsbanci.Count
                drv = Me.bsbanci.Current
                Dim a As paibanDataSet.banciRow = drv.Row
                Me.ComboBox4.Items.Add(a.name)
                Me.bsbanci.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the person picker exactly as RadioButton2_CheckedChanged does, reading the radio
    ''' state at the moment it is called.
    ''' </summary>
    Private Sub taizhanchange()
        Me.ComboBox1.Items.Clear()
        Dim drv As System.Data.DataRowView
        If Me.RadioButton2.Checked = True Then
            Me.ComboBox1.Items.Add("@allemployee@")
            Me.bsrenyuanzu.MoveFirst()
            For i As Integer = 1 To Me.bsrenyuanzu.Count
                drv = Me.bsrenyuanzu.Current
                Dim a As paibanDataSet.renyuanzuRow = drv.Row
                Me.ComboBox1.Items.Add(a.name)
                Me.bsrenyuanzu.MoveNext()
            Next
        Else
            Me.bsrenyuan.MoveFirst()
            For i As Integer = 1 To Me.bsrenyuan.Count
                drv = Me.bsrenyuan.Current
                Dim a As paibanDataSet.jibenxinxiRow = drv.Row
                Me.ComboBox1.Items.Add(a.name)
                Me.bsrenyuan.MoveNext()
            Next
        End If

    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Removing rows from a bound grid deletes the underlying rule rows. The deletion is written on
    ''' the next adapter Update.
    ''' </summary>
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        For Each row As DataGridViewRow In Me.DataGridView1.SelectedRows
            Me.DataGridView1.Rows.Remove(row)
        Next
    End Sub

    ''' <summary>
    ''' Moves the current rule up by swapping all eleven field values with the previous row. The
    ''' rows themselves stay in place, so row order is what defines the rule order. The first row
    ''' cannot move up.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim s1(13), s2(13) As Object
        If Me.bs.Count = 0 Then
            Exit Sub
        End If
        If Me.bs.Position = 0 Then
            Exit Sub
        End If
        Dim drv As System.Data.DataRowView = Me.bs.Current
        s1(0) = drv.Row("renyuan")
        s1(1) = drv.Row("paizai")
        s1(2) = drv.Row("riqi")
        s1(3) = drv.Row("banci")
        s1(4) = drv.Row("xuandingriqizu")
        s1(5) = drv.Row("xuandingbancizu")
        s1(6) = drv.Row("xuandingrenyuanzu")
        s1(7) = drv.Row("suoshutaizhan")
        s1(8) = drv.Row("renyuanidid")
        s1(9) = drv.Row("riqiidid")
        s1(10) = drv.Row("banciidid")
        Me.bs.MovePrevious()
        drv = Me.bs.Current
        s2(0) = drv.Row("renyuan")
        s2(1) = drv.Row("paizai")
        s2(2) = drv.Row("riqi")
        s2(3) = drv.Row("banci")
        s2(4) = drv.Row("xuandingriqizu")
        s2(5) = drv.Row("xuandingbancizu")
        s2(6) = drv.Row("xuandingrenyuanzu")
        s2(7) = drv.Row("suoshutaizhan")
        s2(8) = drv.Row("renyuanidid")
        s2(9) = drv.Row("riqiidid")
        s2(10) = drv.Row("banciidid")
        drv.Row("renyuan") = s1(0)
        drv.Row("paizai") = s1(1)
        drv.Row("riqi") = s1(2)
        drv.Row("banci") = s1(3)
        drv.Row("xuandingriqizu") = s1(4)
        drv.Row("xuandingbancizu") = s1(5)
        drv.Row("xuandingrenyuanzu") = s1(6)
        drv.Row("suoshutaizhan") = s1(7)
        drv.Row("renyuanidid") = s1(8)
        drv.Row("riqiidid") = s1(9)
        drv.Row("banciidid") = s1(10)
        ' Returns to the original position so the previous row's values can be written there.
        Me.bs.MoveNext()
        drv = Me.bs.Current
        drv.Row("renyuan") = s2(0)
        drv.Row("paizai") = s2(1)
        drv.Row("riqi") = s2(2)
        drv.Row("banci") = s2(3)
        drv.Row("xuandingriqizu") = s2(4)
        drv.Row("xuandingbancizu") = s2(5)
        drv.Row("xuandingrenyuanzu") = s2(6)
        drv.Row("suoshutaizhan") = s2(7)
        drv.Row("renyuanidid") = s2(8)
        drv.Row("riqiidid") = s2(9)
        drv.Row("banciidid") = s2(10)
        Me.bs.EndEdit()
        ' Ends on the upper row, so the selection follows the moved rule and repeated clicks keep
        ' moving it up.
        Me.bs.MovePrevious()
    End Sub

    ''' <summary>
    ''' Mirror of Button5: swaps the current rule's values with the next row's, and does nothing
    ''' when the current row is the last one.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim s1(13), s2(13) As Object
        If Me.bs.Count = 0 Then
            Exit Sub
        End If
        If Me.bs.Position = Me.bs.Count - 1 Then
            Exit Sub
        End If
        Dim drv As System.Data.DataRowView = Me.bs.Current
        s1(0) = drv.Row("renyuan")
        s1(1) = drv.Row("paizai")
        s1(2) = drv.Row("riqi")
        s1(3) = drv.Row("banci")
        s1(4) = drv.Row("xuandingriqizu")
        s1(5) = drv.Row("xuandingbancizu")
        s1(6) = drv.Row("xuandingrenyuanzu")
        s1(7) = drv.Row("suoshutaizhan")
        s1(8) = drv.Row("renyuanidid")
        s1(9) = drv.Row("riqiidid")
        s1(10) = drv.Row("banciidid")
        Me.bs.MoveNext()
        drv = Me.bs.Current
        s2(0) = drv.Row("renyuan")
        s2(1) = drv.Row("paizai")
        s2(2) = drv.Row("riqi")
        s2(3) = drv.Row("banci")
        s2(4) = drv.Row("xuandingriqizu")
        s2(5) = drv.Row("xuandingbancizu")
        s2(6) = drv.Row("xuandingrenyuanzu")
        s2(7) = drv.Row("suoshutaizhan")
        s2(8) = drv.Row("renyuanidid")
        s2(9) = drv.Row("riqiidid")
        s2(10) = drv.Row("banciidid")
        drv.Row("renyuan") = s1(0)
        drv.Row("paizai") = s1(1)
        drv.Row("riqi") = s1(2)
        drv.Row("banci") = s1(3)
        drv.Row("xuandingriqizu") = s1(4)
        drv.Row("xuandingbancizu") = s1(5)
        drv.Row("xuandingrenyuanzu") = s1(6)
        drv.Row("suoshutaizhan") = s1(7)
        drv.Row("renyuanidid") = s1(8)
        drv.Row("riqiidid") = s1(9)
        drv.Row("banciidid") = s1(10)
        Me.bs.MovePrevious()
        drv = Me.bs.Current
        drv.Row("renyuan") = s2(0)
        drv.Row("paizai") = s2(1)
        drv.Row("riqi") = s2(2)
        drv.Row("banci") = s2(3)
        drv.Row("xuandingriqizu") = s2(4)
        drv.Row("xuandingbancizu") = s2(5)
        drv.Row("xuandingrenyuanzu") = s2(6)
        drv.Row("suoshutaizhan") = s2(7)
        drv.Row("renyuanidid") = s2(8)
        drv.Row("riqiidid") = s2(9)
        drv.Row("banciidid") = s2(10)
        Me.bs.EndEdit()
        ' Ends on the lower row so the selection follows the rule that moved down.
        Me.bs.MoveNext()
    End Sub

    ''' <summary>
    ''' Closing raises FormClosing, which saves the rule table before the form is disposed.
    ''' </summary>
    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub
End Class

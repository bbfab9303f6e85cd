' Edits the shift table (banci) in a grid, with a time picker and a date-collection combo box laid
' over the grid's cells as editors, and saves it together with the tables that depend on it.
' Shifts are reordered by swapping every column value between neighbouring rows, and each swap
' records its pair of row ids in ididmap. ididsw later exchanges those ids inside the @id@ lists
' of bancizu and paichutiaojian, so those references follow the moved shift. Saving runs through
' Button1 or, after silent validation, when the form closes; with mapping (yingshe) set to "no",
' each save rebuilds one bancimap row per shift. Load also runs a registration check that can open
' Formzhuce.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Data
Imports System.Management
Imports System.Security.Cryptography
Public Class Formbanci

    ''' <summary>
    ''' Disposes the form once closed, so a later open from the rest of the program works on a fresh
    ''' instance.
    ''' </summary>
    Private Sub Formbanci_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Saves on close, but only when the grid passes the same checks as Button1, without any
    ''' message. A failed check returns before anything is written, and the form still closes.
    ''' </summary>
    Private Sub Formbanci_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim tempstring() As String
        Dim drv As DataRowView
        Dim drvtemp As DataRowView
        ' A blank cell in any column except index 2 stops the save. A shift name in column 0 whose
        ' first character is a digit also stops it.
        For i = 1 To DataGridView1.Rows.Count
            For j = 1 To DataGridView1.ColumnCount
                If j <> 3 And Trim(DataGridView1.Rows(i - 1).Cells(j - 1).Value.ToString()) = "" Then
                    Exit Sub
                End If
            Next

            Dim s As String
            s = DataGridView1.Rows(i - 1).Cells(0).Value

            If IsNumeric(s(0)) Then Exit Sub
        Next
        '检查是否有重名shiftname
        ReDim tempstring(BanciBindingSource.Count - 1)
        For i = 1 To BanciBindingSource.Count
            tempstring(i - 1) = DataGridView1.Rows(i - 1).Cells(0).Value
        Next
        System.Array.Sort(tempstring)
        If (BanciBindingSource.Count >= 2) Then
            For i = 0 To BanciBindingSource.Count - 2

                If (tempstring(i) = tempstring(i + 1)) Then
                    Exit Sub
                End If
            Next
        End If
        'update bancimap

        ' Writes the last setting1 row, if there is one. Load and CheckBox1 use the first row, so
        ' they agree only when the table has one row.
        If bs.Count > 0 Then
            bs.MoveLast()
            drvtemp = bs.Current
            drvtemp.Row("yingshe") = My.Settings.yingshe
        End If
        ' Commits the yingshe value written above and stores it through the setting1 adapter, then
        ' reloads that table.
        bs.EndEdit()
        Setting1TableAdapter.Update(PaibanDataSet1.setting1)
        Setting1TableAdapter.Fill(PaibanDataSet1.setting1)

        ' With mapping off, each shift gets its own bancimap row named after it. The shift's
        ' bancimapid and bancimapname are pointed at that new row, and both ends are marked
        ' no_definition.
        If My.Settings.yingshe = "no" Then
            ' Removes bancimap rows through the binding source before the rebuild below. The loop
            ' bound is read once, from the count at the start.
            bsmap.MoveFirst()
            For i = 1 To bsmap.Count
                bsmap.RemoveCurrent()
                bsmap.MoveNext()
            Next
            BanciBindingSource.MoveFirst()
            For i = 1 To BanciBindingSource.Count
                drv = BanciBindingSource.Current
                ' AddNew appends a row and MoveLast makes it current. The idid it holds at that
                ' moment is copied into the shift, before the adapter Update and Fill below.
                bsmap.AddNew()
                bsmap.MoveLast()
                drvtemp = bsmap.Current
                drvtemp.Row("name") = drv.Row("name")
                drv.Row("bancimapid") = drvtemp.Row("idid")
                drv.Row("bancimapname") = drvtemp.Row("name")
                drvtemp.Row("tbzx") = "no_definition"
                drvtemp.Row("tbzd") = "no_definition"
                BanciBindingSource.MoveNext()
            Next
            bsmap.EndEdit()
            BanciBindingSource.EndEdit()
            BancimapTableAdapter.Update(PaibanDataSet.bancimap)
            BancimapTableAdapter.Fill(PaibanDataSet.bancimap)
            BanciTableAdapter.Update(PaibanDataSet.banci)
            BanciTableAdapter.Fill(PaibanDataSet.banci)
        End If
        ' This is the save path when mapping is on; when mapping is off it repeats the save above.
        ' ididsw runs last, because it reloads bancizu and paichutiaojian itself.
        BancimapTableAdapter.Update(PaibanDataSet.bancimap)
        BancimapTableAdapter.Fill(PaibanDataSet.bancimap)
        BanciTableAdapter.Update(PaibanDataSet.banci)
        BanciTableAdapter.Fill(PaibanDataSet.banci)
        ididsw()
    End Sub

    ''' <summary>
    ''' Applies the id swaps recorded by Button6 and Button7 to other tables. A swap moves a shift's
    ''' data into another row but leaves each row's idid in place, so references to the two ids must
    ''' be exchanged. A value of -1 in ididmapindex means nothing has been recorded.
    ''' </summary>
    Private Sub ididsw()
        If ididmapindex = -1 Then Exit Sub
        BancizuTableAdapter.Fill(PaibanDataSet.bancizu)
        bsbancizu.MoveFirst()
        For i = 1 To bsbancizu.Count
            Dim drv As DataRowView
            drv = bsbancizu.Current
            For m = 0 To ididmapindex
                ' Each pair is swapped through a @temp@ placeholder. For pair (5,7) on "@5@@7@":
                ' the first step gives "@temp@@7@", the second "@temp@@5@", and the third
                ' "@7@@5@". Without the placeholder, both ids would end up as the same value.
                ' Pairs are applied in the order they were recorded.
                drv.Row("baohanbanci") = drv.Row("baohanbanci").ToString.Replace("@" & ididmap(m, 0) & "@", "@temp@")
                drv.Row("baohanbanci") = drv.Row("baohanbanci").ToString.Replace("@" & ididmap(m, 1) & "@", "@" & ididmap(m, 0) & "@")
                drv.Row("baohanbanci") = drv.Row("baohanbanci").ToString.Replace("@temp@", "@" & ididmap(m, 1) & "@")
            Next
            bsbancizu.MoveNext()
        Next
        BancizuTableAdapter.Update(PaibanDataSet.bancizu)
        BancizuTableAdapter.Fill(PaibanDataSet.bancizu)
        PaichutiaojianTableAdapter.Fill(PaibanDataSet.paichutiaojian)
        bsrule.MoveFirst()
        For i = 1 To bsrule.Count
            Dim drv As DataRowView
            drv = bsrule.Current
            For m = 0 To ididmapindex
                ' A rule's banciidid is rewritten only when xuandingbancizu is False. When it is
                ' True, the field is left alone, as it is not treated as a list of shift ids.
                If drv.Row("xuandingbancizu") = False Then
                    drv.Row("banciidid") = drv.Row("banciidid").ToString.Replace("@" & ididmap(m, 0) & "@", "@temp@")
                    drv.Row("banciidid") = drv.Row("banciidid").ToString.Replace("@" & ididmap(m, 1) & "@", "@" & ididmap(m, 0) & "@")
                    drv.Row("banciidid") = drv.Row("banciidid").ToString.Replace("@temp@", "@" & ididmap(m, 1) & "@")
                End If
            Next
            bsrule.MoveNext()
        Next
        PaichutiaojianTableAdapter.Update(PaibanDataSet.paichutiaojian)
        PaichutiaojianTableAdapter.Fill(PaibanDataSet.paichutiaojian)
        ' Clears the recorded swaps so a second call does not swap the ids back again.
        ididmapindex = -1
    End Sub


    Private Sub Formbanci_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tmpvalue As Single
        Dim drv As DataRowView
        Dim drvt As DataRowView
        Dim drvtemp As DataRowView
        Dim rdr As paibanDataSet.riqizuRow
        Dim dp1 As DateTimePicker
        Dim temp As Integer
        Dim temp2 As Integer
        Dim temp3 As Integer
        Dim stringe As String
        Dim stringb As String
        Dim tstring As String

        Dim y As Boolean


        ' Loads the mapping and settings tables, and clears any swaps left in ididmapindex from an
        ' earlier use of the form.
        BancimapTableAdapter.Fill(PaibanDataSet.bancimap)
        Setting1TableAdapter.Fill(PaibanDataSet1.setting1)
        ididmapindex = -1

        RiqizuTableAdapter.Fill(PaibanDataSet.riqizu)
        ' Copies yingshe from the first setting1 row into My.Settings. A failed read or cast is
        ' ignored, and the stored setting is kept.
        If (bs.Count > 0) Then
            bs.MoveFirst()
            drv = bs.Current
            Try
                My.Settings.yingshe = drv.Row("yingshe")
                My.Settings.Save()
            Catch ex As Exception
            End Try
        End If

        ' Setting CheckBox1.Checked raises CheckedChanged only when the value actually changes.
        ' When it does, that handler writes the same value back to the settings and to setting1.
        If My.Settings.yingshe = "no" Then
            CheckBox1.Checked = False
            Button4.Enabled = False
        Else
            CheckBox1.Checked = True
            Button4.Enabled = True
        End If

        ' The list always begins with "@alldate@" and ends with "...Creat date_collection".
        ' Picking that last entry opens Formriqizu, as handled in ComboBox1_SelectedIndexChanged.
        ComboBox1.Items.Clear()
        riqizubs.MoveFirst()
        ComboBox1.Items.Add("@alldate@")
        For i = 1 To riqizubs.Count
            drvtemp = riqizubs.Current
            rdr = drvtemp.Row
            ComboBox1.Items.Add(rdr.riqizumingcheng)
            riqizubs.MoveNext()
        Next
        ComboBox1.Items.Add("...Creat date_collection")
        DateTimePicker1.Value = "2009-1-1 8:00:00"
        BanciTableAdapter.Fill(PaibanDataSet.banci)
        dp1 = New DateTimePicker
        dp1.ShowUpDown = True
        dp1.Format = DateTimePickerFormat.Time
        ' DateTimePicker1 and ComboBox1 are added to the grid's own controls so they can sit over
        ' a cell. Later code finds them by key, and ControlCollection key lookup ignores case, so
        ' "combobox1" matches ComboBox1.
        Me.DataGridView1.Controls.Add(DateTimePicker1)
        dp1.Name = "dp1"
        dp1.Visible = False
        renshu = False
        Me.DataGridView1.Controls.Add(ComboBox1)
        BanciBindingSource.MoveFirst()
        ' Fills each shift's display column fenbu from biaoti. biaoti holds either a riqizu idid
        ' or "@alldate@". An unknown idid shows as "@alldate@", and any exception, such as
        ' comparing a null biaoti, resets both fields to "@alldate@".
        For i = 1 To BanciBindingSource.Count
            drv = BanciBindingSource.Current
            Try
                If drv.Row("biaoti") <> "@alldate@" Then
                    riqizubs.Position = riqizubs.Find("idid", drv.Row("biaoti"))
                    If riqizubs.Find("idid", drv.Row("biaoti")) >= 0 Then
                        drvt = riqizubs.Current
                        drv.Row("fenbu") = drvt.Row("riqizumingcheng")
                    Else
                        drv.Row("fenbu") = "@alldate@"
                    End If
                End If
            Catch
                drv.Row("fenbu") = "@alldate@"
                drv.Row("biaoti") = "@alldate@"
            End Try

            BanciBindingSource.MoveNext()
        Next

        ' jiqima runs before the hash below, which reads macode.
        jiqima()

        ' A stored code is taken from a file in the system directory or from My.Settings. The
        ' file's content wins when the two differ and the file did not fall back to "13". "13" is
        ' also what is used when a read fails.
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibanpai.dll") Or My.Settings.paibanpai <> "13" Then
            Try
                stringb = My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory & "\paibanpai.dll")
            Catch ex As Exception
                stringb = "13"
            End Try
            Try
                stringe = My.Settings.paibanpai
            Catch ex As Exception
                stringe = "13"
            End Try
            If stringb <> stringe And stringb <> "13" Then stringe = stringb
            '这里是生成本机特征码
            '使用sha1计算本机特征码
            Dim sha As SHA1CryptoServiceProvider = New SHA1CryptoServiceProvider()
            Dim bins1 As Byte()
            Dim tmpval1 As String
            Dim tmpval3 As String
            Dim tmpval2 As String
            Dim binsh As Byte()
            bins1 = System.Text.Encoding.UTF8.GetBytes(macode)
            binsh = sha.ComputeHash(bins1)
            tmpval1 = System.Convert.ToBase64String(binsh)
            tmpval1 = Mid(tmpval1, 1, 8)
            tmpval2 = My.Computer.FileSystem.GetFileInfo(Application.StartupPath & "\" & "auto_shifts_table.exe").Length
            bins1 = My.Computer.FileSystem.ReadAllBytes(Application.StartupPath & "\" & "auto_shifts_table.exe")
            tmpval2 = System.Convert.ToBase64String(bins1)
            bins1 = System.Text.Encoding.UTF8.GetBytes(tmpval2)
            binsh = sha.ComputeHash(bins1)
            tmpval3 = System.Convert.ToBase64String(binsh)
            tmpval3 = Mid(tmpval3, 1, 8)
            stringb = tmpval1 & "riu9jxcvoib87e94" & tmpval3
            ' A match leaves Load early with shiyong False. When My.Settings.renshu is at most 50,
            ' a code without the middle string is also accepted.
            If (string.Compare(stringe, stringb) = 0) Or (My.Settings.renshu <= 50 And string.Compare(stringe, stringb.Replace("riu9jxcvoib87e94", "")) = 0) Then

                shiyong = False
                Exit Sub

            Else
                stringe = ""
                stringb = ""
            End If
        End If
        shiyong = True
        ' When the "sorry" marker exists in either the file or the settings, Formzhuce is shown
        ' modally and Form1's menu and toolbar are disabled first.
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibansor.dll") Or My.Settings.paibansor = "sorry" Then

            Dim nff = New Formzhuce
            Form1.MenuStrip1.Enabled = False
            Form1.ToolStrip1.Enabled = False
            nff.ShowDialog()
            Exit Sub
        End If

        temp = 13
        y = False
        ' The stored count is read from the file or the settings, and again the file wins when it
        ' differs and is not "13". When neither place differs from "59190", the else branch writes
        ' "59190" to both.
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibancis.dll") Or My.Settings.paibanci <> "59190" Then
            tstring = My.User.Name
            Try
                temp2 = CInt(Val(My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory & "\paibancis.dll")))
            Catch ex As Exception
                temp2 = 13
            End Try
            Try
                temp = CInt(Val(My.Settings.paibanci))
            Catch ex As Exception
                temp = 13
            End Try
            If temp2 <> temp And temp2 <> 13 Then temp = temp2
            ' tmpvalue is what is left after subtracting the rounded quotient, so it is zero only
            ' when temp is a whole multiple of 1973. Any other value, or one outside 0 to 59190,
            ' writes the "sorry" marker to both places and opens Formzhuce.
            temp3 = CInt(temp / 1973)
            tmpvalue = CSng(temp / 1973)
            tmpvalue = tmpvalue - temp3
            If tmpvalue <> 0 Or temp > 59190 Or temp < 0 Then
                Try
                    My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory & "\paibansor.dll", "sorry", False)
                Catch ex As Exception
                End Try
                My.Settings.paibansor = "sorry"
                My.Settings.Save()
                Dim nff2 = New Formzhuce
                Form1.MenuStrip1.Enabled = False
                Form1.ToolStrip1.Enabled = False
                nff2.ShowDialog()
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
    ''' Remembers the entered cell in e_temp. Button6, Button7 and Scroll later pass it to CellLeave
    ''' to commit whichever overlay editor is still open.
    ''' </summary>
    Private Sub DataGridView1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter

        e_temp = e

        ' Columns 1 and 3 hold times as text, so the picker is sized and placed over the cell. The
        ' cell text, for example "08:30", is parsed as "1900-1-1 08:30" so the picker shows that
        ' time.
        If e.ColumnIndex = 1 Or e.ColumnIndex = 3 Then
            Dim rectangle_temp As Rectangle
            DataGridView1.Controls.Item("DateTimePicker1").Visible = True
            rectangle_temp = Me.DataGridView1.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
            Me.DataGridView1.Controls.Item("DateTimePicker1").Size = New System.Drawing.Size(rectangle_temp.Width, rectangle_temp.Height)
            Me.DataGridView1.Controls.Item("DateTimePicker1").Location = New System.Drawing.Point(rectangle_temp.X, rectangle_temp.Y)
            If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString <> "" Then
                DateTimePicker1.Value = "1900-1-1 " & DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            End If
        End If
        ' Column 4 shows the date-collection name, edited through ComboBox1 placed over the cell.
        If e.ColumnIndex = 4 Then
            Dim rectangle_temp As Rectangle
            DataGridView1.Controls.Item("combobox1").Visible = True
            rectangle_temp = Me.DataGridView1.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
            Me.DataGridView1.Controls.Item("combobox1").Size = New System.Drawing.Size(rectangle_temp.Width, rectangle_temp.Height)
            Me.DataGridView1.Controls.Item("combobox1").Location = New System.Drawing.Point(rectangle_temp.X, rectangle_temp.Y)
            If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString <> "" Then
                ComboBox1.Text = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            End If
        End If

    End Sub
    ''' <summary>
    ''' Writes the overlay editor's value back into the cell and hides the editor. It checks
    ''' visibility first, so repeated calls from Scroll or the move buttons write nothing once the
    ''' editor is hidden. Any exception is swallowed.
    ''' </summary>
    Private Sub DataGridView1_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellLeave
        Try
            If e.ColumnIndex = 1 Or e.ColumnIndex = 3 Then

                If DataGridView1.Controls.Item("DateTimePicker1").Visible = False Then
                    Exit Sub
                End If

                Me.DataGridView1.Controls.Item("DateTimePicker1").Visible = False
                ' Times are stored as "HH:mm" text, so a picker value of 8:05 AM is written as
                ' "08:05".
                DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Format(DateTimePicker1.Value, "HH:mm")
            End If

            If e.ColumnIndex = 4 Then
                Dim drvtmp As DataRowView
                Dim drv As DataRowView
                If DataGridView1.Controls.Item("combobox1").Visible = False Then
                    Exit Sub
                End If

                DataGridView1.Controls.Item("combobox1").Visible = False
                DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ComboBox1.Text
                ' Turns the chosen name back into its riqizu idid for biaoti on the current shift.
                ' "@alldate@", or a name with no match, stores "@alldate@".
                If (riqizubs.Find("riqizumingcheng", ComboBox1.Text) >= 0) And (ComboBox1.Text.Contains("@alldate@") = False) Then
                    riqizubs.Position = riqizubs.Find("riqizumingcheng", ComboBox1.Text)

                    drvtmp = riqizubs.Current

                    drv = BanciBindingSource.Current
                    drv.Row("biaoti") = drvtmp.Row("idid")
                Else

                    drv = BanciBindingSource.Current
                    drv.Row("biaoti") = "@alldate@"

                End If

            End If
        Catch ex As Exception


        End Try


    End Sub
    ''' <summary>
    ''' Saves the grid with messages on failure. Columns 2 and 8 may be blank, and a name may start
    ''' with a digit, unlike the checks made on close.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim tempstring() As String
        Dim drv As DataRowView
        Dim drvtemp As DataRowView
        For i = 1 To DataGridView1.Rows.Count
            For j = 1 To DataGridView1.ColumnCount
                If j <> 3 And j <> 9 And Trim(DataGridView1.Rows(i - 1).Cells(j - 1).Value.ToString()) = "" Then
                    MsgBox("Some content is empty ,please cheak .")
                    Exit Sub
                End If
            Next

            Dim s As String
            s = DataGridView1.Rows(i - 1).Cells(0).Value
        Next
        '检查是否有重名shiftname
        ReDim tempstring(BanciBindingSource.Count - 1)
        For i = 1 To BanciBindingSource.Count
            tempstring(i - 1) = DataGridView1.Rows(i - 1).Cells(0).Value
        Next
        System.Array.Sort(tempstring)
        If (BanciBindingSource.Count >= 2) Then
            For i = 0 To BanciBindingSource.Count - 2

                If (tempstring(i) = tempstring(i + 1)) Then
                    MsgBox("The shift_name is repeated.")
                    Exit Sub
                End If
            Next
        End If
        ' AcceptChanges runs on the whole dataset, so any changes still pending in its other
        ' tables are marked unchanged too, and later Update calls will not send them.
        BanciTableAdapter.Update(PaibanDataSet.banci)
        PaibanDataSet.AcceptChanges()
        BanciTableAdapter.Fill(PaibanDataSet.banci)

        ' With mapping off, the bancimap rows are rebuilt as in FormClosing.
        If My.Settings.yingshe = "no" Then
            bsmap.MoveFirst()
            For i = 1 To bsmap.Count
                bsmap.RemoveCurrent()
                bsmap.MoveNext()
            Next
            BanciBindingSource.MoveFirst()
            For i = 1 To BanciBindingSource.Count
                drv = BanciBindingSource.Current
                bsmap.AddNew()
                bsmap.MoveLast()
                drvtemp = bsmap.Current
                drvtemp.Row("name") = drv.Row("name")
                drv.Row("bancimapid") = drvtemp.Row("idid")
                drv.Row("bancimapname") = drvtemp.Row("name")
                drvtemp.Row("tbzx") = "no_definition"
                drvtemp.Row("tbzd") = "no_definition"
                BanciBindingSource.MoveNext()
            Next
            bsmap.EndEdit()
            BanciBindingSource.EndEdit()
            BancimapTableAdapter.Update(PaibanDataSet.bancimap)
            BancimapTableAdapter.Fill(PaibanDataSet.bancimap)
            BanciTableAdapter.Update(PaibanDataSet.banci)
            BanciTableAdapter.Fill(PaibanDataSet.banci)
        Else
            ' With mapping on, every map row's tbzx and tbzd are reset to no_definition without
            ' being stored here. Button4 closes this form, which runs FormClosing and stores them,
            ' and then opens Formmap.
            bsmap.MoveFirst()
            For i = 1 To bsmap.Count
                drv = bsmap.Current
                drv.Row("tbzx") = "no_definition"
                drv.Row("tbzd") = "no_definition"
                bsmap.MoveNext()
            Next
            If MsgBox("The shift_mapping is enable,wilii you check the mapping now？", MsgBoxStyle.YesNo, "auto_shifts_table") = MsgBoxResult.Yes Then
                Button4.PerformClick()
            End If
        End If
        ididsw()
        ' Button2 disables moving while an unsaved new row exists, and a successful save enables
        ' it again.
        Button6.Enabled = True
        Button7.Enabled = True


    End Sub
    ''' <summary>
    ''' Shows the same overlay editors as CellEnter when a user clicks a cell that is already
    ''' current, because CellEnter does not fire again for it. A RowIndex of -1 is the header row.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        If e.RowIndex = -1 Then Exit Sub
        Try
            If e.ColumnIndex = 1 Or e.ColumnIndex = 3 Then
                Dim rectangle_temp As Rectangle
                DataGridView1.Controls.Item("DateTimePicker1").Visible = True
                rectangle_temp = Me.DataGridView1.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                Me.DataGridView1.Controls.Item("DateTimePicker1").Size = New System.Drawing.Size(rectangle_temp.Width, rectangle_temp.Height)
                Me.DataGridView1.Controls.Item("DateTimePicker1").Location = New System.Drawing.Point(rectangle_temp.X, rectangle_temp.Y)
                If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString <> "" Then
                    DateTimePicker1.Value = "1900-1-1 " & DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                End If
            End If
            If e.ColumnIndex = 4 Then
                Dim rectangle_temp As Rectangle
                DataGridView1.Controls.Item("combobox1").Visible = True
                rectangle_temp = Me.DataGridView1.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                Me.DataGridView1.Controls.Item("combobox1").Size = New System.Drawing.Size(rectangle_temp.Width, rectangle_temp.Height)
                Me.DataGridView1.Controls.Item("combobox1").Location = New System.Drawing.Point(rectangle_temp.X, rectangle_temp.Y)
                If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString <> "" Then
                    ComboBox1.Text = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Column 5 must contain only digits. Char.IsDigit also accepts full-width digits, so they are
    ''' checked separately. A rejected entry is replaced by 1, and ParsingApplied makes the grid
    ''' keep that 1.
    ''' </summary>
    Private Sub DataGridView1_CellParsing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles DataGridView1.CellParsing
        If e.ColumnIndex = 5 Then
            Dim tstring As String

            tstring = e.Value
            For i = 1 To tstring.Length
                If Char.IsDigit(tstring.Chars(i - 1)) = False Then
                    MsgBox("The employee number must be numeric.")
                    e.Value = 1
                    e.ParsingApplied = True
                    Exit Sub

                End If
                If tstring.Chars(i - 1) = "１" Or tstring.Chars(i - 1) = "２" Or tstring.Chars(i - 1) = "３" Or tstring.Chars(i - 1) = "４" Or tstring.Chars(i - 1) = "５" Or tstring.Chars(i - 1) = "６" Or tstring.Chars(i - 1) = "７" Or tstring.Chars(i - 1) = "８" Or tstring.Chars(i - 1) = "９" Or tstring.Chars(i - 1) = "０" Then
                    MsgBox("请不要输入全角数字")
                    e.Value = 1
                    e.ParsingApplied = True
                    Exit Sub

                End If
            Next

        End If
        ' Columns 6 to 8 reject full-width digits here. Whether the value is numeric is checked in
        ' CellValidating.
        If e.ColumnIndex = 6 Or e.ColumnIndex = 7 Or e.ColumnIndex = 8 Then
            Dim tstring As String

            tstring = e.Value
            For i = 1 To tstring.Length
                If tstring.Chars(i - 1) = "１" Or tstring.Chars(i - 1) = "２" Or tstring.Chars(i - 1) = "３" Or tstring.Chars(i - 1) = "４" Or tstring.Chars(i - 1) = "５" Or tstring.Chars(i - 1) = "６" Or tstring.Chars(i - 1) = "７" Or tstring.Chars(i - 1) = "８" Or tstring.Chars(i - 1) = "９" Or tstring.Chars(i - 1) = "０" Then
                    MsgBox("请不要输入全角数字")
                    e.Value = 1
                    e.ParsingApplied = True
                    Exit Sub

                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Hides both overlay editors so CellLeave writes nothing into the new row. The new row is then
    ''' filled with default values, and moving is disabled until the next save.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim drv As DataRowView
        DataGridView1.Controls.Item("DateTimePicker1").Visible = False
        DataGridView1.Controls.Item("combobox1").Visible = False
        BanciBindingSource.AddNew()
        BanciBindingSource.MoveLast()
        drv = BanciBindingSource.Current
        drv.Row("bancijibie") = 100
        drv.Row("qianju") = 0
        drv.Row("houju") = 0
        drv.Row("lxzbmin") = "no_definition"
        drv.Row("lxzb") = "no_definition"
        drv.Row("lxxx") = "no_definition"
        drv.Row("abmin") = "no_definition"
        drv.Row("abmax") = "no_definition"
        drv.Row("xinshui") = 0
        drv.Row("biaoti") = "@alldate@"
        drv.EndEdit()
        Button6.Enabled = False
        Button7.Enabled = False

    End Sub

    ''' <summary>
    ''' Removing grid rows removes the bound rows as well. The deletion is stored only by Button1 or
    ''' by the save on close.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        If DataGridView1.SelectedRows.Count = 0 Then
            MsgBox("Please select a shift by click the left of row,Ctrl,Shift and mouse multiselect is workable,and then delete the row by click the delete button or key.", , "delete shift")
            Exit Sub
        End If

        If MsgBox("Are you sure to delete the selete shift？", MsgBoxStyle.YesNo, "delete shift") = MsgBoxResult.No Then Exit Sub
        For Each drw As DataGridViewRow In DataGridView1.SelectedRows
            DataGridView1.Rows.Remove(drw)
        Next

    End Sub

    ''' <summary>
    ''' Toggling Active resets the tooltip so it shows again each time the pointer enters the
    ''' button.
    ''' </summary>
    Private Sub Button3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseEnter
        ToolTip1.Active = False
        ToolTip1.Active = True

    End Sub


    ''' <summary>
    ''' Close runs FormClosing, which saves, before the mapping dialog opens.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
        Formmap.ShowDialog()

    End Sub

    ''' <summary>
    ''' Keeps the mapping flag the same in three places: My.Settings, the first setting1 row and the
    ''' database. Button4 stays usable only while mapping is on. A setting1 row without the column
    ''' is skipped silently.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Dim drv As DataRowView


        If CheckBox1.Checked = True Then
            My.Settings.yingshe = "yes"
            If (bs.Count > 0) Then
                bs.MoveFirst()
                drv = bs.Current
                Try
                    drv.Row("yingshe") = "yes"
                Catch ex As Exception
                End Try
            End If
            Button4.Enabled = True
        Else

            My.Settings.yingshe = "no"
            If (bs.Count > 0) Then
                bs.MoveFirst()
                drv = bs.Current
                Try
                    drv.Row("yingshe") = "no"
                Catch ex As Exception
                End Try
            End If
            Button4.Enabled = False
        End If
        My.Settings.Save()
        Setting1TableAdapter.Update(PaibanDataSet1.setting1)
        Setting1TableAdapter.Fill(PaibanDataSet1.setting1)

    End Sub

    ''' <summary>
    ''' Cancelling keeps focus in the cell until the text in columns 6 to 8 is numeric.
    ''' </summary>
    Private Sub DataGridView1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView1.CellValidating
        If e.ColumnIndex = 6 Or e.ColumnIndex = 7 Or e.ColumnIndex = 8 Then
            Dim tmpString As String
            tmpString = e.FormattedValue
            If IsNumeric(tmpString) Then
            Else
                MsgBox("Must be numeric")
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Moves the current shift up one row by exchanging all 26 listed column values with the
    ''' previous row. The idid columns stay where they are, and the pair (current idid, previous
    ''' idid) is recorded for ididsw. CellLeave runs first so an open overlay editor's value is
    ''' saved before the copy.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim drv As DataRowView
        Dim temp(25) As Object
        Dim temp2(25) As Object
        DataGridView1_CellLeave("", e_temp)
        If BanciBindingSource.Count = 0 Then Exit Sub
        ' The first row cannot move up.
        If BanciBindingSource.Position = 0 Then Exit Sub
        drv = BanciBindingSource.Current
        temp(0) = drv.Row("name")
        temp(1) = drv.Row("ciri")
        temp(2) = drv.Row("beizhu")
        temp(3) = drv.Row("lianxucishu")
        temp(4) = drv.Row("zuixiaolianxutianshu")
        temp(5) = drv.Row("bancijibie")
        temp(6) = drv.Row("fenbu")
        temp(7) = drv.Row("suoshuzuID")
        temp(8) = drv.Row("kaishimiaoxu")
        temp(9) = drv.Row("jieshumiaoxu")
        temp(10) = drv.Row("renshu")
        temp(11) = drv.Row("qishishijian")
        temp(12) = drv.Row("zhongzhishijian")
        temp(13) = drv.Row("biaoti")
        temp(14) = drv.Row("bancimapid")
        temp(15) = drv.Row("bancimapname")
        temp(16) = drv.Row("qianju")
        temp(17) = drv.Row("houju")
        temp(18) = drv.Row("jizhong")
        temp(19) = drv.Row("lxzbmin")
        temp(20) = drv.Row("lxzb")
        temp(21) = drv.Row("lxxx")
        temp(22) = drv.Row("xinshui")
        temp(23) = drv.Row("abmin")
        temp(24) = drv.Row("abmax")
        temp(25) = drv.Row("jiange")
        ' Each move adds one entry to ididmap, and entries build up until ididsw runs on save and
        ' clears them.
        ididmapindex = ididmapindex + 1
        ididmap(ididmapindex, 0) = drv.Row("idid")


        BanciBindingSource.MovePrevious()
        drv = BanciBindingSource.Current
        temp2(0) = drv.Row("name")
        temp2(1) = drv.Row("ciri")
        temp2(2) = drv.Row("beizhu")
        temp2(3) = drv.Row("lianxucishu")
        temp2(4) = drv.Row("zuixiaolianxutianshu")
        temp2(5) = drv.Row("bancijibie")
        temp2(6) = drv.Row("fenbu")
        temp2(7) = drv.Row("suoshuzuID")
        temp2(8) = drv.Row("kaishimiaoxu")
        temp2(9) = drv.Row("jieshumiaoxu")
        temp2(10) = drv.Row("renshu")
        temp2(11) = drv.Row("qishishijian")
        temp2(12) = drv.Row("zhongzhishijian")
        temp2(13) = drv.Row("biaoti")
        temp2(14) = drv.Row("bancimapid")
        temp2(15) = drv.Row("bancimapname")
        temp2(16) = drv.Row("qianju")
        temp2(17) = drv.Row("houju")
        temp2(18) = drv.Row("jizhong")
        temp2(19) = drv.Row("lxzbmin")
        temp2(20) = drv.Row("lxzb")
        temp2(21) = drv.Row("lxxx")
        temp2(22) = drv.Row("xinshui")
        temp2(23) = drv.Row("abmin")
        temp2(24) = drv.Row("abmax")
        temp2(25) = drv.Row("jiange")
        ididmap(ididmapindex, 1) = drv.Row("idid")


        drv.Row("name") = temp(0)
        drv.Row("ciri") = temp(1)
        drv.Row("beizhu") = temp(2)
        drv.Row("lianxucishu") = temp(3)
        drv.Row("zuixiaolianxutianshu") = temp(4)
        drv.Row("bancijibie") = temp(5)
        drv.Row("fenbu") = temp(6)
        drv.Row("suoshuzuID") = temp(7)
        drv.Row("kaishimiaoxu") = temp(8)
        drv.Row("jieshumiaoxu") = temp(9)
        drv.Row("renshu") = temp(10)
        drv.Row("qishishijian") = temp(11)
        drv.Row("zhongzhishijian") = temp(12)
        drv.Row("biaoti") = temp(13)
        drv.Row("bancimapid") = temp(14)
        drv.Row("bancimapname") = temp(15)
        drv.Row("qianju") = temp(16)
        drv.Row("houju") = temp(17)
        drv.Row("jizhong") = temp(18)
        drv.Row("lxzbmin") = temp(19)
        drv.Row("lxzb") = temp(20)
        drv.Row("lxxx") = temp(21)
        drv.Row("xinshui") = temp(22)
        drv.Row("abmin") = temp(23)
        drv.Row("abmax") = temp(24)
        drv.Row("jiange") = temp(25)


        BanciBindingSource.MoveNext()
        drv = BanciBindingSource.Current
        drv.Row("name") = temp2(0)
        drv.Row("ciri") = temp2(1)
        drv.Row("beizhu") = temp2(2)
        drv.Row("lianxucishu") = temp2(3)
        drv.Row("zuixiaolianxutianshu") = temp2(4)
        drv.Row("bancijibie") = temp2(5)
        drv.Row("fenbu") = temp2(6)
        drv.Row("suoshuzuID") = temp2(7)
        drv.Row("kaishimiaoxu") = temp2(8)
        drv.Row("jieshumiaoxu") = temp2(9)
        drv.Row("renshu") = temp2(10)
        drv.Row("qishishijian") = temp2(11)
        drv.Row("zhongzhishijian") = temp2(12)
        drv.Row("biaoti") = temp2(13)
        drv.Row("bancimapid") = temp2(14)
        drv.Row("bancimapname") = temp2(15)
        drv.Row("qianju") = temp2(16)
        drv.Row("houju") = temp2(17)
        drv.Row("jizhong") = temp2(18)
        drv.Row("lxzbmin") = temp2(19)
        drv.Row("lxzb") = temp2(20)
        drv.Row("lxxx") = temp2(21)
        drv.Row("xinshui") = temp2(22)
        drv.Row("abmin") = temp2(23)
        drv.Row("abmax") = temp2(24)
        drv.Row("jiange") = temp2(25)
        ' Returns to the upper row so the selection follows the moved shift.
        BanciBindingSource.MovePrevious()

        BanciBindingSource.EndEdit()

    End Sub

    ''' <summary>
    ''' Mirror of Button7: moves the current shift down by exchanging values with the next row,
    ''' recording the idid pair the same way. The last row cannot move down.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim drv As DataRowView
        Dim temp(25) As Object
        Dim temp2(25) As Object
        DataGridView1_CellLeave("", e_temp)
        If BanciBindingSource.Count = 0 Then Exit Sub
        If BanciBindingSource.Position = BanciBindingSource.Count - 1 Then Exit Sub
        drv = BanciBindingSource.Current
        temp(0) = drv.Row("name")
        temp(1) = drv.Row("ciri")
        temp(2) = drv.Row("beizhu")
        temp(3) = drv.Row("lianxucishu")
        temp(4) = drv.Row("zuixiaolianxutianshu")
        temp(5) = drv.Row("bancijibie")
        temp(6) = drv.Row("fenbu")
        temp(7) = drv.Row("suoshuzuID")
        temp(8) = drv.Row("kaishimiaoxu")
        temp(9) = drv.Row("jieshumiaoxu")
        temp(10) = drv.Row("renshu")
        temp(11) = drv.Row("qishishijian")
        temp(12) = drv.Row("zhongzhishijian")
        temp(13) = drv.Row("biaoti")
        temp(14) = drv.Row("bancimapid")
        temp(15) = drv.Row("bancimapname")
        temp(16) = drv.Row("qianju")
        temp(17) = drv.Row("houju")
        temp(18) = drv.Row("jizhong")
        temp(19) = drv.Row("lxzbmin")
        temp(20) = drv.Row("lxzb")
        temp(21) = drv.Row("lxxx")
        temp(22) = drv.Row("xinshui")
        temp(23) = drv.Row("abmin")
        temp(24) = drv.Row("abmax")
        temp(25) = drv.Row("jiange")
        ididmapindex = ididmapindex + 1
        ididmap(ididmapindex, 0) = drv.Row("idid")

        BanciBindingSource.MoveNext()
        drv = BanciBindingSource.Current
        temp2(0) = drv.Row("name")
        temp2(1) = drv.Row("ciri")
        temp2(2) = drv.Row("beizhu")
        temp2(3) = drv.Row("lianxucishu")
        temp2(4) = drv.Row("zuixiaolianxutianshu")
        temp2(5) = drv.Row("bancijibie")
        temp2(6) = drv.Row("fenbu")
        temp2(7) = drv.Row("suoshuzuID")
        temp2(8) = drv.Row("kaishimiaoxu")
        temp2(9) = drv.Row("jieshumiaoxu")
        temp2(10) = drv.Row("renshu")
        temp2(11) = drv.Row("qishishijian")
        temp2(12) = drv.Row("zhongzhishijian")
        temp2(13) = drv.Row("biaoti")
        temp2(14) = drv.Row("bancimapid")
        temp2(15) = drv.Row("bancimapname")
        temp2(16) = drv.Row("qianju")
        temp2(17) = drv.Row("houju")
        temp2(18) = drv.Row("jizhong")
        temp2(19) = drv.Row("lxzbmin")
        temp2(20) = drv.Row("lxzb")
        temp2(21) = drv.Row("lxxx")
        temp2(22) = drv.Row("xinshui")
        temp2(23) = drv.Row("abmin")
        temp2(24) = drv.Row("abmax")
        temp2(25) = drv.Row("jiange")
        ididmap(ididmapindex, 1) = drv.Row("idid")

        drv.Row("name") = temp(0)
        drv.Row("ciri") = temp(1)
        drv.Row("beizhu") = temp(2)
        drv.Row("lianxucishu") = temp(3)
        drv.Row("zuixiaolianxutianshu") = temp(4)
        drv.Row("bancijibie") = temp(5)
        drv.Row("fenbu") = temp(6)
        drv.Row("suoshuzuID") = temp(7)
        drv.Row("kaishimiaoxu") = temp(8)
        drv.Row("jieshumiaoxu") = temp(9)
        drv.Row("renshu") = temp(10)
        drv.Row("qishishijian") = temp(11)
        drv.Row("zhongzhishijian") = temp(12)
        drv.Row("biaoti") = temp(13)
        drv.Row("bancimapid") = temp(14)
        drv.Row("bancimapname") = temp(15)
        drv.Row("qianju") = temp(16)
        drv.Row("houju") = temp(17)
        drv.Row("jizhong") = temp(18)
        drv.Row("lxzbmin") = temp(19)
        drv.Row("lxzb") = temp(20)
        drv.Row("lxxx") = temp(21)
        drv.Row("xinshui") = temp(22)
        drv.Row("abmin") = temp(23)
        drv.Row("abmax") = temp(24)
        drv.Row("jiange") = temp(25)

        BanciBindingSource.MovePrevious()
        drv = BanciBindingSource.Current
        drv.Row("name") = temp2(0)
        drv.Row("ciri") = temp2(1)
        drv.Row("beizhu") = temp2(2)
        drv.Row("lianxucishu") = temp2(3)
        drv.Row("zuixiaolianxutianshu") = temp2(4)
        drv.Row("bancijibie") = temp2(5)
        drv.Row("fenbu") = temp2(6)
        drv.Row("suoshuzuID") = temp2(7)
        drv.Row("kaishimiaoxu") = temp2(8)
        drv.Row("jieshumiaoxu") = temp2(9)
        drv.Row("renshu") = temp2(10)
        drv.Row("qishishijian") = temp2(11)
        drv.Row("zhongzhishijian") = temp2(12)
        drv.Row("biaoti") = temp2(13)
        drv.Row("bancimapid") = temp2(14)
        drv.Row("bancimapname") = temp2(15)
        drv.Row("qianju") = temp2(16)
        drv.Row("houju") = temp2(17)
        drv.Row("jizhong") = temp2(18)
        drv.Row("lxzbmin") = temp2(19)
        drv.Row("lxzb") = temp2(20)
        drv.Row("lxxx") = temp2(21)
        drv.Row("xinshui") = temp2(22)
        drv.Row("abmin") = temp2(23)
        drv.Row("abmax") = temp2(24)
        drv.Row("jiange") = temp2(25)


        ' Ends on the lower row, where the moved shift now sits.
        BanciBindingSource.MoveNext()

        BanciBindingSource.EndEdit()

    End Sub

    ''' <summary>
    ''' The overlay editors do not follow the cell when the grid scrolls, so any open editor is
    ''' committed and hidden.
    ''' </summary>
    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        DataGridView1_CellLeave("", e_temp)
    End Sub

    ''' <summary>
    ''' Close runs FormClosing, which saves only if validation passes.
    ''' </summary>
    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.Close()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Text = "...Creat date_collection" Then
            Formriqizu.ShowDialog()
            RiqizuTableAdapter.Fill(PaibanDataSet.riqizu)
            ComboBox1.Items.Clear()
            riqizubs.MoveFirst()
            ComboBox1.Items.Add("@alldate@")
            For i = 1 To riqizubs.Count
                Dim drvtemp As DataRowView
                drvtemp = riqizubs.Current
                ComboBox1.Items.Add(drvtemp.Row("riqizumingcheng"))
                riqizubs.MoveNext()

            Next
            ComboBox1.Items.Add("...Creat date_collection")

        End If
    End Sub

End Class

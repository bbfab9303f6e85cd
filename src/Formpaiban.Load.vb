' Loads the form's dataset tables, empties the report and report2 tables, and then decides whether
' the program may run. A stored key is read from a file in the system directory or from settings.
' It is compared with a value built from SHA1 hashes of macode and of the program's own
' executable; a match sets shiyong to False and ends the load. Otherwise shiyong becomes True, and
' either the "sorry" marker or a counter that fails its check disables the main form's menus and
' opens Formzhuce. The buttons delete through Del1, save zhibandibiao and run sum.
Partial Public Class Formpaiban
    Inherits System.Windows.Forms.Form

    Private Sub Formpaiban_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BancimapTableAdapter.Fill(Me.PaibanDataSet.bancimap)
        Me.PaichutiaojianTableAdapter.Fill(Me.PaibanDataSet.paichutiaojian)

        Me.BancizuTableAdapter.Fill(Me.PaibanDataSet.bancizu)
        Me.BanciTableAdapter.Fill(Me.PaibanDataSet.banci)
        Me.RiqizuTableAdapter.Fill(Me.PaibanDataSet.riqizu)
        Me.RiqileixingTableAdapter.Fill(Me.PaibanDataSet.riqileixing)
        Me.RenyuanzuTableAdapter.Fill(Me.PaibanDataSet.renyuanzu)

        Me.JibenxinxiTableAdapter.Fill(Me.PaibanDataSet.jibenxinxi)

        Me.ZhibandibiaoTableAdapter.Fill(Me.PaibanDataSet.zhibandibiao)


        Dim shanchu As New OleDb.OleDbCommand
        DataGridView1.Visible = False
        DataGridView2.Visible = False
        ProgressBar1.Visible = False

        Dim connStr As String
        ' The Jet database is expected beside the executable as paiban.mdb; con must hold this
        ' string before the two delete commands below open it.
        connStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\paiban.mdb"
        con.ConnectionString = connStr

        Del1.DeleteQuery()


        shanchu.Connection = con
        shanchu.CommandType = CommandType.Text
        ' Each delete opens and closes con around its own command, so con is closed again before
        ' the checks below, which may leave the Sub early.
        shanchu.CommandText = "delete * from report  "
        Me.con.Open()
        shanchu.ExecuteNonQuery()
        Me.con.Close()


        shanchu.CommandText = "delete * from report2  "
        Me.con.Open()
        shanchu.ExecuteNonQuery()
        Me.con.Close()

        Call jiqima()

        ' The key check runs when the key file exists or the setting differs from "13"; with
        ' neither, it is skipped and shiyong is set True.
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory + "\paibanpai.dll") = True Or My.Settings.paibanpai <> "13" Then
            Dim a, pdz, wjpai As String, b, c As Byte()
            Dim s, wj As Byte()
            Dim sh As Security.Cryptography.SHA1CryptoServiceProvider
            Dim pdj, pdg As String
            Dim sz As String

            '新读入密码方法，即使把文件删除了，两个都存，
            '相互比较，结果正确也可，再当存取，只要不同，不出错，就把其中一个
            '作为密码
            Try
                ' A missing or unreadable file falls back to "13", the same value that stands for
                ' nothing stored, so the comparison below can ignore it.
                wjpai = My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory + "\paibanpai.dll")
            Catch ex As Exception
                wjpai = "13"
            End Try
            Try
                a = My.Settings.paibanpai
            Catch ex As Exception
                a = "13"
            End Try

            ' The file value wins when the two copies differ and the file holds something other
            ' than "13"; otherwise the setting is used.
            If wjpai <> a And wjpai <> "13" Then
                a = wjpai
            End If


            sh = New Security.Cryptography.SHA1CryptoServiceProvider
            b = System.Text.Encoding.UTF8.GetBytes(macode)
            c = sh.ComputeHash(b)
            ' Only the first 8 characters of the Base64 hash are kept, for both halves of the
            ' expected key.
            pdg = Mid(Convert.ToBase64String(c), 1, 8)

            ' sz briefly gets the file length but is replaced on the next line by the whole file
            ' in Base64, so the hash covers the executable's full contents.
            sz = My.Computer.FileSystem.GetFileInfo(Application.StartupPath + "\auto_shifts_table.exe").Length
            wj = My.Computer.FileSystem.ReadAllBytes(Application.StartupPath + "\auto_shifts_table.exe")
            sz = Convert.ToBase64String(wj)

            b = System.Text.Encoding.UTF8.GetBytes(sz)
            c = sh.ComputeHash(b)

            pdj = Mid(Convert.ToBase64String(c), 1, 8)

            pdz = pdg + "riu9jxcvoib87e94" + pdj

            ' The key passes if it equals the full joined string, or, when renshu is at most 50,
            ' the two 8-character halves joined without the middle text.
            If String.Compare(a, pdz) = 0 Or (My.Settings.renshu <= 50 And String.Compare(a, pdz.Replace("riu9jxcvoib87e94", "")) = 0) Then
                shiyong = False
                Exit Sub
            Else
                a = ""
                pdz = ""

            End If
        End If

        shiyong = True


        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory + "\paibansor.dll") = True Or My.Settings.paibansor = "sorry" Then
            Dim zhuce As New Formzhuce
            Form1.MenuStrip1.Enabled = False
            Form1.ToolStrip1.Enabled = False

            zhuce.ShowDialog()

            Exit Sub
        End If

        Dim ci, d, cicis As Integer
        Dim pdcg As Single
        Dim bl As Boolean
        Dim cs1 As String
        d = 13
        bl = False

        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory + "\paibancis.dll") = True Or My.Settings.paibanci <> "59190" Then

            cs1 = My.User.Name
            Try
                cicis = Val(My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory + "\paibancis.dll"))
            Catch ex As Exception
                cicis = 13
            End Try

            Try

                d = Val(My.Settings.paibanci)
            Catch ex As Exception
                d = 13
            End Try

            If cicis <> d And cicis <> 13 Then
                d = cicis
            End If

            ' ci is an Integer, so d / 1973 is rounded, while pdcg keeps the fraction; pdcg - ci
            ' is nonzero whenever d is not a whole multiple of 1973. Example: 59190 / 1973 = 30
            ' exactly and passes, while 59191 leaves a fraction and fails.
            ci = d / 1973
            pdcg = d / 1973
            pdcg = pdcg - ci
            If pdcg <> 0 Or d > 59190 Or d < 0 Then
                Try
                    ' A failed file write is ignored; the setting written next still records the
                    ' marker.
                    My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory + "\paibansor.dll", "sorry", False)
                Catch ex As Exception

                End Try

                My.Settings.paibansor = "sorry"
                My.Settings.Save()

                Dim zhuce1 As New Formzhuce
                Form1.MenuStrip1.Enabled = False
                Form1.ToolStrip1.Enabled = False

                zhuce1.ShowDialog()

                Exit Sub

            End If
        Else
            ' With no counter file and the setting at its initial value, both copies are written
            ' with "59190"; any failure is ignored.
            Try
                My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory + "\paibancis.dll", "59190", False)
                My.Settings.paibanci = "59190"
                My.Settings.Save()
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Del1.DeleteQuery()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click


        ' Writes changes made to zhibandibiao in the dataset back to the database through its
        ' table adapter.
        Me.ZhibandibiaoTableAdapter.Update(Me.PaibanDataSet.zhibandibiao)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        sum()

    End Sub

    Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

End Class

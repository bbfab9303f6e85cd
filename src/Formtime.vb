' Lets the user pick a start and end date and rebuilds the riqileixing table as one row per
' calendar day in that range, working through the binding source bs, RiqileixingTableAdapter and
' My.Settings. Both the save button and closing the form run the same delete-all-then-insert
' rebuild. On load, the pickers are restored from the first and last rows. Load then calls jiqima
' and compares stored codes against hashes of macode and of the executable, which sets shiyong or
' may open Formzhuce with the main form's menus disabled.
Imports System.Security.Cryptography
Imports System.Text

Public Class Formtime

    Private Sub Formtime_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Repeats the rebuild in baocun_Click, but with a reversed range it returns without saving or
    ''' any message, and the form still closes.
    ''' </summary>
    Private Sub Formtime_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim xinjizhongshu As Integer
        ' Formatting to yyyy-MM-dd and parsing back drops the time of day, so DateDiff counts
        ' whole calendar days.
        Dim startrq As Date = CDate(dt1.Value.ToString("yyyy-MM-dd"))
        Dim endrq As Date = CDate(dt2.Value.ToString("yyyy-MM-dd"))
        Dim cha As Long = DateDiff(DateInterval.Day, startrq, endrq)
        If cha < 0 Then Exit Sub
        My.Settings.startdate = startrq
        My.Settings.enddate = endrq
        My.Settings.Save()
        ' The count is captured first because each RemoveAt(0) shrinks the list, so removing index
        ' 0 that many times empties it.
        xinjizhongshu = Me.bs.Count
        For s As Integer = 1 To xinjizhongshu
            Me.bs.RemoveAt(0)
        Next
        ' The range is inclusive: a start and end three days apart give cha = 3 and four rows, for
        ' i = 0 to 3.
        For i As Integer = 0 To cha
            ' AddNew makes the new row Current, so the cast that follows reaches the row just
            ' added and sets its riqi to start plus i days.
            Me.bs.AddNew()
            Dim mingxi As DataRowView
            Dim mingxiDR As PaibanDataSet.riqileixingRow
            mingxi = bs.Current
            mingxiDR = mingxi.Row
            mingxiDR.riqi = Format(DateAdd(DateInterval.Day, i, startrq), "yyyy-MM-dd")
        Next
        ' EndEdit commits the last pending new row before Update sends the deletions and
        ' insertions, and Fill reloads what was stored.
        Me.bs.EndEdit()
        bs.MoveFirst()
        Me.RiqileixingTableAdapter.Update(PaibanDataSet.riqileixing)
        Me.RiqileixingTableAdapter.Fill(Me.PaibanDataSet.riqileixing)

    End Sub

    Private Sub Formtime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.RiqileixingTableAdapter.Fill(Me.PaibanDataSet.riqileixing)

        ' The pickers take the riqi values of the first and last rows in the order bs presents
        ' them. With no rows, both show the current time.
        If Me.bs.Count > 0 Then
            Me.bs.MoveFirst()
            Dim bman As DataRowView
            bman = bs.Current
            dt1.Value = CDate(bman.Row("riqi"))
            Me.bs.MoveLast()
            bman = bs.Current
            dt2.Value = CDate(bman.Row("riqi"))
        Else
            dt1.Value = Now
            dt2.Value = Now
        End If


        jiqima()
        ' This check runs when paibanpai.dll exists in the system directory or the saved setting
        ' is not "13". "13" is also the fallback when either read throws.
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibanpai.dll") = True Or My.Settings.paibanpai <> "13" Then
            Dim cip As String
            Dim ss1 As String
            Dim ss2 As String
            Try
                ss1 = My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory & "\paibanpai.dll")
            Catch ex As Exception
                ss1 = "13"
            End Try
            Try
                ss2 = My.Settings.paibanpai
            Catch ex As Exception
                ss2 = "13"
            End Try
            ' When the file value differs from the setting, the file value wins, unless the file
            ' read failed.
            If ss1 <> ss2 And ss1 <> "13" Then ss2 = ss1
            Dim md As New SHA1CryptoServiceProvider
            Dim ss3 As String = macode
            ' bjm4 is the first 8 characters of the Base64 text of the SHA-1 hash of macode's
            ' UTF-8 bytes.
            Dim bjm1() As Byte = Encoding.UTF8.GetBytes(ss3)
            Dim bjm2() As Byte = md.ComputeHash(bjm1)
            Dim bjm3 As String = Convert.ToBase64String(bjm2)
            Dim bjm4 As String = Mid(bjm3, 1, 8)

            Dim apath As String = System.Windows.Forms.Application.StartupPath & "\auto_shifts_table.exe"
            Dim rel As String = CStr(My.Computer.FileSystem.GetFileInfo(apath).Length)
            Dim bjmA1() As Byte = My.Computer.FileSystem.ReadAllBytes(System.Windows.Forms.Application.StartupPath & "\auto_shifts_table.exe")
            ' The executable's bytes become Base64 text, which is hashed the same way, so any
            ' change to the file's content changes bjmA4.
            rel = Convert.ToBase64String(bjmA1)
            Dim bjmA2() As Byte = Encoding.UTF8.GetBytes(rel)
            Dim bjmA3() As Byte = md.ComputeHash(bjmA2)
            Dim bjmA4 As String = Mid(Convert.ToBase64String(bjmA3), 1, 8)
            cip = bjm4 & "riu9jxcvoib87e94" & bjmA4
            ' A match on the full cip, or, when renshu is at most 50, on the two 8-character parts
            ' alone, sets shiyong False and ends Load before the later checks.
            If String.Compare(ss2, cip) = 0 Or (My.Settings.renshu <= 50 And String.Compare(ss2, cip.Replace("riu9jxcvoib87e94", "")) = 0) Then
                shiyong = False
                Exit Sub
            Else
                ss2 = ""
                cip = ""

            End If
        End If
        ' Reached on a mismatch, or when the check above did not run.
        shiyong = True
        ' A flag file or a setting of "sorry" disables Form1's MenuStrip and ToolStrip and shows
        ' Formzhuce modally before Load ends.
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibansor.dll") = True Or My.Settings.paibansor = "sorry" Then
            Dim frmzhuce1 As New Formzhuce
            Form1.MenuStrip1.Enabled = False
            Form1.ToolStrip1.Enabled = False
            frmzhuce1.ShowDialog()
            Exit Sub
        End If

        Dim yibo As Single
        Dim paibanci As Integer = 13
        Dim fc As Integer
        Dim chazhi As Boolean = False

        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\paibancis.dll") = True Or My.Settings.paibanci <> "59190" Then

            Dim yhxm As String
            yhxm = My.User.Name
            Try
                fc = Val(My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory & "\paibancis.dll"))
            Catch ex As Exception
                fc = 13
            End Try
            Try
                paibanci = Val(My.Settings.paibanci)
            Catch ex As Exception
                paibanci = 13
            End Try

            ' As above, the file value overrides the setting unless the file read failed.
            If fc <> paibanci And fc <> 13 Then paibanci = fc

            Dim yi As Integer
            ' paibanci must be an exact multiple of 1973 within 0 to 59190. For example, 3946
            ' gives yibo 2.0 minus yi 2 = 0 and passes, while 4000 gives about 2.027 minus 2 and
            ' fails.
            yi = paibanci / 1973

            yibo = paibanci / 1973
            yibo = yibo - yi
            If yibo <> 0 Or paibanci > 59190 Or paibanci < 0 Then
                Try
                    ' Failure writes "sorry" to both the file and the setting, with write errors
                    ' ignored, so the check at paibansor fires on later loads too.
                    My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory & "\paibansor.dll", "sorry", False)
                Catch ex As Exception

                End Try

                My.Settings.paibansor = "sorry"
                My.Settings.Save()
                Dim frmzhuce1 As New Formzhuce
                Form1.MenuStrip1.Enabled = False
                Form1.ToolStrip1.Enabled = False
                frmzhuce1.ShowDialog()
            End If
        Else
            Try
                ' When there is no file and the setting already holds "59190", both are
                ' initialized to "59190". Any exception here is swallowed.
                My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory & "\paibancis.dll", "59190", False)
                My.Settings.paibanci = "59190"
                My.Settings.Save()
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Deletes every row and inserts one row per day from dt1 to dt2 inclusive. A reversed range
    ''' shows a message and changes nothing.
    ''' </summary>
    Private Sub baocun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles baocun.Click
        Dim xinjizhongshu As Integer
        Dim startrq As Date = CDate(dt1.Value.ToString("yyyy-MM-dd"))
        Dim endrq As Date = CDate(dt2.Value.ToString("yyyy-MM-dd"))
        Dim cha As Long = DateDiff(DateInterval.Day, startrq, endrq)
        If cha < 0 Then MsgBox("Date sequence error.") : Exit Sub
        My.Settings.startdate = startrq
        My.Settings.enddate = endrq
        My.Settings.Save()
        xinjizhongshu = Me.bs.Count
        For s As Integer = 1 To xinjizhongshu
            Me.bs.RemoveAt(0)
        Next
        For i As Integer = 0 To cha
            Me.bs.AddNew()
            Dim mingxi As DataRowView
            Dim mingxiDR As PaibanDataSet.riqileixingRow
            mingxi = bs.Current
            mingxiDR = mingxi.Row
            mingxiDR.riqi = Format(DateAdd(DateInterval.Day, i, startrq), "yyyy-MM-dd")
        Next
        Me.bs.EndEdit()
        bs.MoveFirst()
        Me.RiqileixingTableAdapter.Update(PaibanDataSet.riqileixing)
        Me.RiqileixingTableAdapter.Fill(Me.PaibanDataSet.riqileixing)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub dt1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dt1.ValueChanged
        Dim startrq As Date = CDate(dt1.Value.ToString("yyyy-MM-dd"))
        Dim endrq As Date = CDate(dt2.Value.ToString("yyyy-MM-dd"))
        Dim cha As Long = DateDiff(DateInterval.Day, startrq, endrq)
        If cha >= 0 Then
            ' Shows the inclusive day count, so the same date in both pickers gives 1. The dt2
            ' handler below is identical.
            Label3.Text = cha + 1 & "day"
        Else
            Label3.Text = "Sequence error"
        End If
    End Sub

    Private Sub dt2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dt2.ValueChanged
        Dim startrq As Date = CDate(dt1.Value.ToString("yyyy-MM-dd"))
        Dim endrq As Date = CDate(dt2.Value.ToString("yyyy-MM-dd"))
        Dim cha As Long = DateDiff(DateInterval.Day, startrq, endrq)
        If cha >= 0 Then
            Label3.Text = cha + 1 & "day"
        Else
            Label3.Text = "Sequence error"
        End If
    End Sub
End Class

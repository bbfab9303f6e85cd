Imports System.Management
Imports System.Security.Cryptography
Imports System.Text
Public Class Formzhuce
    ''' <summary>
    ''' Closing this form ends the whole application whenever Form1's menu strip is still disabled,
    ''' so the main window is only usable once its menu has been enabled elsewhere.
    ''' </summary>
    Private Sub Formzhuce_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Form1.MenuStrip1.Enabled = False Then
            Application.Exit()
        End If
    End Sub
    Private Sub Formzhuce_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The counter is mirrored in a file in the system directory. The file is seeded with the
        ' setting's value only when it is missing and the setting still holds 59190; any write
        ' failure is ignored.
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory + "\paibancis.dll") = False Then
            If My.Settings.paibanci = "59190" Then
                Try
                    My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory + "\paibancis.dll", "59190", False)
                Catch ex As Exception

                End Try

            End If

        End If
        Dim v As Integer
        ' A failed read, such as a missing file or no access, leaves v at 13. Code below treats 13
        ' as "no file value".
        Try
            v = Val(My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory + "\paibancis.dll"))
        Catch ex As Exception
            v = 13
        End Try
        Dim t As Integer
        Try
            t = My.Settings.paibanci
        Catch ex As Exception
            t = 13
        End Try
        ' The file value overrides the setting when the two disagree, unless the file could not be
        ' read.
        If (v = t) = False And (v = 13) = False Then
            t = v
        End If
        ' Converting to Integer rounds the quotient to the nearest whole number, while the Single
        ' keeps the fraction. The difference is zero only when t divides evenly by 1973. For
        ' example, t = 59190 gives 30 with remainder 0, while 59191 leaves a nonzero remainder.
        Dim paibancisv As Integer = (t / 1973)
        Dim paibancisq As Single = (t / 1973)
        paibancisq = paibancisq - paibancisv

        Dim hdID As UInteger
        Dim mybo As UInteger
        Dim BIOS As String
        Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
        Dim searcher1 As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
        Dim searcher2 As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_BaseBoard")
        Dim searcher3 As ManagementObjectSearcher = New ManagementObjectSearcher("Select * from Win32_BIOS")
        Dim num As Integer
        num = 0
        ' Only the first disk's signature is kept in mybo. If there are no disks, mybo stays 0.
        For Each wmi As ManagementObject In searcher.Get()
            hdID = wmi("signature")
            num = num + 1
            If num = 1 Then
                mybo = hdID
            End If
        Next
        ' TextBox2 is built into the machine string used for the registration hash: first disk
        ' signature, then baseboard serial, then BIOS serial, then application version. Each
        ' serial loop keeps the value of the last object returned. Button1_Click hashes this same
        ' text, so it must be filled before registering.
        TextBox2.Text = Trim(mybo.ToString)
        For Each wmi As ManagementObject In searcher2.Get()
            BIOS = wmi("SerialNumber")
        Next
        TextBox2.Text = Trim(TextBox2.Text + BIOS)
        For Each wmi As ManagementObject In searcher3.Get()
            BIOS = wmi("SerialNumber")
        Next
        TextBox2.Text = Trim(TextBox2.Text + BIOS)
        TextBox2.Text = Trim(TextBox2.Text + My.Application.Info.Version.ToString)
        ' A stored registration value of "13" means no code was saved, so only the trial state is
        ' shown. Any other value is checked as a registration code.
        If My.Settings.paibanpai = "13" Then
            ' Either the marker file or the "sorry" setting forces the expired message, whatever
            ' the counter says.
            If My.Computer.FileSystem.FileExists(Environment.SystemDirectory + "\paibansor.dll") = True Or My.Settings.paibansor = "sorry" Then
                Me.Label1.Text = My.Application.Info.ProductName + My.Application.Info.Version.ToString + " The trial expired,please register. "
            ElseIf paibancisq <> 0 Or t < 0 Or t > 59190 Then
                Me.Label1.Text = My.Application.Info.ProductName + My.Application.Info.Version.ToString + " The trial expired,please register."
            Else
                Me.Label1.Text = My.Application.Info.ProductName + My.Application.Info.Version.ToString + " The register infomation: trial edition left times：" & paibancisv
            End If
        Else
            Dim pnum As String
            Dim regcode As String
            ' As with the trial counter, the copy in the system directory wins over the setting
            ' when they differ, unless the file read failed ("14").
            Try
                pnum = My.Computer.FileSystem.ReadAllText((Environment.SystemDirectory + "\paibanpai.dll"))
            Catch ex As Exception
                pnum = "14"
            End Try
            Try
                regcode = My.Settings.paibanpai
            Catch ex As Exception
                regcode = "14"
            End Try

            If (regcode = pnum) = False And pnum <> "14" Then
                regcode = pnum
            End If
            Dim verstr As String

            ' The expected code is built from two parts. The first eight Base64 characters of
            ' SHA-1 over the machine string are followed by the fixed middle literal. Then come
            ' the first eight Base64 characters of SHA-1 over the Base64 text of the executable's
            ' bytes. Because of that second part, any change to auto_shifts_table.exe changes the
            ' expected code.
            Dim sha1pro As New SHA1CryptoServiceProvider
            Dim myByte() As Byte
            myByte = Encoding.UTF8.GetBytes(TextBox2.Text)
            Dim hash() As Byte = sha1pro.ComputeHash(myByte)
            verstr = Mid(Convert.ToBase64String(hash), 1, 8)
            Dim fi As String
            fi = My.Computer.FileSystem.GetFileInfo(Application.StartupPath + "\auto_shifts_table.exe").Length
            Dim t1() As Byte

            t1 = My.Computer.FileSystem.ReadAllBytes(Application.StartupPath + "\auto_shifts_table.exe")
            fi = Convert.ToBase64String(t1)
            myByte = Encoding.UTF8.GetBytes(fi)
            hash = sha1pro.ComputeHash(myByte)
            Dim verstr2 As String
            verstr2 = Mid(Convert.ToBase64String(hash), 1, 8)
            Dim tt As String
            tt = verstr + "YOUR_LICENSE_SALT" + verstr2
            ' An exact match hides all registration controls and shows the stored license message.
            If String.Compare(regcode, tt) = 0 Then
                Me.Label1.Text = My.Settings.lisen
                Label2.Visible = False
                Label3.Visible = False
                TextBox1.Visible = False
                TextBox2.Visible = False
                Button1.Visible = False
            ElseIf My.Settings.renshu <= 50 And String.Compare(regcode, tt.Replace("YOUR_LICENSE_SALT", "")) = 0 Then
                Me.Label1.Text = My.Settings.lisen
                Label2.Visible = True
                Label3.Visible = True
                TextBox1.Visible = True
                TextBox2.Visible = True
            Else
                ' An unmatched code falls back to the same trial logic as the unregistered branch,
                ' except that the "sorry" setting is not consulted here.
                If My.Computer.FileSystem.FileExists(Environment.SystemDirectory + "\paibansor.dll") = True Then
                    Me.Label1.Text = My.Application.Info.ProductName + My.Application.Info.Version.ToString + " The trial expired,please register."
                ElseIf paibancisq <> 0 Or t < 0 Or t > 59190 Then
                    Me.Label1.Text = My.Application.Info.ProductName + My.Application.Info.Version.ToString + " The trial expired,please register."
                Else
                    Me.Label1.Text = My.Application.Info.ProductName + My.Application.Info.Version.ToString + " The register infomation: trial edition left times：" & paibancisv
                End If
            End If
            ' The stored and expected codes are blanked once the comparison is done.
            regcode = ""
            tt = ""
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the expected code exactly as Formzhuce_Load does and compares it with the user's
    ''' entry. This relies on TextBox2 still holding the machine string filled in at load time.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim zhucema As String
        zhucema = TextBox1.Text
        Dim verstr As String

        Dim sha1pro As New SHA1CryptoServiceProvider
        Dim myByte() As Byte
        myByte = Encoding.UTF8.GetBytes(TextBox2.Text)
        Dim hash() As Byte = sha1pro.ComputeHash(myByte)
        verstr = Mid(Convert.ToBase64String(hash), 1, 8)

        Dim fi As String
        fi = My.Computer.FileSystem.GetFileInfo(Application.StartupPath + "\auto_shifts_table.exe").Length
        Dim t1() As Byte

        t1 = My.Computer.FileSystem.ReadAllBytes(Application.StartupPath + "\auto_shifts_table.exe")
        fi = Convert.ToBase64String(t1)
        myByte = Encoding.UTF8.GetBytes(fi)
        hash = sha1pro.ComputeHash(myByte)
        Dim verstr2 As String
        verstr2 = Mid(Convert.ToBase64String(hash), 1, 8)
        Dim tt As String
        tt = verstr + "YOUR_LICENSE_SALT" + verstr2
        ' On success, the code is persisted in two places, the settings and a file in the system
        ' directory. The load logic reads both, and a failed file write is silently ignored. The
        ' form then closes, which triggers the FormClosed check.
        If String.Compare(zhucema, tt) = 0 Then
            Me.Label1.Text = "You have registered a no limited edition already."
            My.Settings.lisen = "You have registered a no limited edition already."
            My.Settings.Save()
            Try
                My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory + "\paibanpai.dll", TextBox1.Text, False)
            Catch ex As Exception

            End Try
            My.Settings.paibanpai = TextBox1.Text
            My.Settings.Save()
            MsgBox("Register sucess！")
            shiyong = False
            Me.Close()

        Else
            MsgBox("Register fail！")
            shiyong = True
        End If
        zhucema = ""
        tt = ""


    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the order page in the default browser via the shell.
        System.Diagnostics.Process.Start("http://www.sharebank.net/en/reg.php?softid=YOUR_SOFT_ID#order")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ie As New System.Diagnostics.Process
        System.Diagnostics.Process.Start("http://www.sharebank.net/en/reg.php?softid=YOUR_SOFT_ID#order")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ie As New System.Diagnostics.Process
        System.Diagnostics.Process.Start("http://www.sharebank.net/en/reg.php?softid=YOUR_SOFT_ID#order")
    End Sub

    ''' <summary>
    ''' Shows Formry_zhuce modally, so this handler does not return until that form closes.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Formry_zhuce.ShowDialog()

    End Sub
End Class

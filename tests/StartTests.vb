Imports auto_shifts_table.My

Public Class StartTests
    Public Sub New()
        Db.Fresh()
    End Sub

    <Fact>
    Public Sub StartsWithTheMenuEnabledInTrialMode()
        Ui.Run(Sub()
                   MyProject.Forms.Form1.Show()
                   MyProject.Forms.Form1.FormryToolStripMenuItem.PerformClick()
                   Assert.True(Module1.shiyong)
                   Assert.True(MyProject.Forms.Form1.MenuStrip1.Enabled)
                   Assert.True(MyProject.Forms.Form1.ToolStrip1.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegisterShowsTheTrialAndRefusesAWrongCode()
        Dim code As String = Nothing, info As String = Nothing
        Ui.WhenShown(Of Formzhuce)(Sub(f)
                                       code = f.TextBox2.Text
                                       info = f.Label1.Text
                                       f.TextBox1.Text = "WRONG-CODE"
                                       f.Button1.PerformClick()
                                       f.Close()
                                   End Sub)
        Ui.Run(Sub()
                   MyProject.Forms.Form1.Show()
                   MyProject.Forms.Form1.FormzhuceToolStripMenuItem.PerformClick()
                   Module1.jiqima()
               End Sub)
        Assert.StartsWith(Module1.macode, code)
        Assert.EndsWith("trial edition left times：30", info)
        Assert.Equal({"Register fail！"}, Ui.Messages)
        Assert.Equal("13", MySettings.Default.paibanpai)
        Assert.False(IO.File.Exists("/paibanpai.dll"))
    End Sub
End Class

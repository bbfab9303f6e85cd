Imports auto_shifts_table.My

Public Class StartTests
    Public Sub New()
        Db.Fresh()
    End Sub

    <Fact>
    Public Sub StartsWithTheMenuEnabledInTrialMode()
        Ui.Run(Sub()
                   MyProject.Forms.Form1.Show()
                   ' After this click, Module1.shiyong must be True and both the menu strip and
                   ' the tool strip must still be enabled.
                   MyProject.Forms.Form1.FormryToolStripMenuItem.PerformClick()
                   Assert.True(Module1.shiyong)
                   Assert.True(MyProject.Forms.Form1.MenuStrip1.Enabled)
                   Assert.True(MyProject.Forms.Form1.ToolStrip1.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegisterShowsTheTrialAndRefusesAWrongCode()
        Dim code As String = Nothing, info As String = Nothing, closed As Boolean
        ' The handler is registered before the window opens; Ui's timer starts it through
        ' BeginInvoke once a visible Formzhuce exists. It reads both fields before typing the
        ' wrong code, and sets closed only after Button1 and Button2 are clicked, so the loop
        ' below ends after both clicks.
        Ui.WhenShown(Of Formzhuce)(Sub(f)
                                       code = f.TextBox2.Text
                                       info = f.Label1.Text
                                       f.TextBox1.Text = "WRONG-CODE"
                                       f.Button1.PerformClick()
                                       f.Button2.PerformClick()
                                       closed = True
                                   End Sub)
        Ui.Run(Sub()
                   MyProject.Forms.Form1.Show()
                   MyProject.Forms.Form1.FormzhuceToolStripMenuItem.PerformClick()
                   ' Pumping messages lets Ui's timer tick and the handler run while this action
                   ' still holds the UI thread; without it the handler could never start and
                   ' closed would never turn True.
                   Do Until closed
                       Application.DoEvents()
                   Loop
                   ' Closing the Register window opened from the menu leaves the program running.
                   Assert.True(MyProject.Forms.Form1.Visible)
                   Assert.True(MyProject.Forms.Form1.MenuStrip1.Enabled)
                   Module1.jiqima()
               End Sub)
        ' The text read from TextBox2 must begin with Module1.macode.
        Assert.StartsWith(Module1.macode, code)
        Assert.EndsWith("trial edition left times：30", info)
        ' Clicking Button1 with the wrong code must show exactly this one message box. Ui's timer
        ' records it and answers Yes because Answers is empty.
        Assert.Equal({"Register fail！"}, Ui.Messages)
        ' A refused code must leave paibanpai at "13" and create no file at /paibanpai.dll.
        Assert.Equal("13", MySettings.Default.paibanpai)
        Assert.False(IO.File.Exists("/paibanpai.dll"))
    End Sub
End Class

''' <summary>
''' Main window that opens the program's other forms from its menu and toolbar. Each click handler
''' calls Show on the default instance of one form and passes it no data, so the opened forms work
''' on their own.
''' </summary>
Public Class Form1

    Private Sub FormryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormryToolStripMenuItem.Click, FormryToolStripButton.Click
        ' Show is modeless, so this window stays usable while the other form is open.
        Formry.Show()
    End Sub

    ''' <summary>
    ''' Reachable only from the menu, with no toolbar button; the same holds for each handler that
    ''' lists a single Handles target.
    ''' </summary>
    Private Sub Formry_zhuceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Formry_zhuceToolStripMenuItem.Click
        Formry_zhuce.Show()
    End Sub

    Private Sub FormtzToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormtzToolStripMenuItem.Click
        Formtz.Show()
    End Sub

    Private Sub FormrenyuanzuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormrenyuanzuToolStripMenuItem.Click
        Formrenyuanzu.Show()
    End Sub

    Private Sub FormbanciToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormbanciToolStripMenuItem.Click, FormbanciToolStripButton.Click
        Formbanci.Show()
    End Sub

    Private Sub FormbancizuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormbancizuToolStripMenuItem.Click
        Formbancizu.Show()
    End Sub

    Private Sub FormtimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormtimeToolStripMenuItem.Click, FormtimeToolStripButton.Click
        Formtime.Show()
    End Sub

    Private Sub FormriqizuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormriqizuToolStripMenuItem.Click
        Formriqizu.Show()
    End Sub

    Private Sub FormruleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormruleToolStripMenuItem.Click, FormruleToolStripButton.Click
        Formrule.Show()
    End Sub

    Private Sub FormsettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormsettingsToolStripMenuItem.Click
        Formsettings.Show()
    End Sub

    ''' <summary>
    ''' Unlike its neighbours, this entry also has a toolbar shortcut.
    ''' </summary>
    Private Sub FormpaibanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormpaibanToolStripMenuItem.Click, FormpaibanToolStripButton.Click
        Formpaiban.Show()
    End Sub

    Private Sub FormbanshuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormbanshuToolStripMenuItem.Click
        Formbanshu.Show()
    End Sub

    Private Sub FormzhuceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormzhuceToolStripMenuItem.Click
        Formzhuce.Show()
    End Sub

End Class

''' <summary>
''' The options the scheduler reads: the date format (riqigeshi), the scheduling priority
''' (paiban_point, with the custom order in dingzhi) and the vertical axis of the shifts table
''' (zongzuobiao). Each radio button's Tag is the value it stands for.
''' </summary>
Public Class Formsettings

    Private Sub Formsettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BanciTableAdapter.Fill(Me.PaibanDataSet.banci)
        Check(GroupBox1, My.Settings.riqigeshi)
        Check(GroupBox2, My.Settings.paiban_point)
        Check(GroupBox3, My.Settings.zongzuobiao)
        TextBox1.Text = My.Settings.dingzhi
    End Sub

    ' Ticks the button whose Tag is value. The scheduler takes a value it does not name as the
    ' last choice of the group (weekday only, the custom order, employees), so that one is ticked.
    Private Sub Check(ByVal box As GroupBox, ByVal value As String)
        Dim last As RadioButton = Nothing
        For Each c As Control In box.Controls
            If TypeOf c Is RadioButton Then
                last = c
                last.Checked = (last.Tag = value)
                If last.Checked Then Exit Sub
            End If
        Next
        last.Checked = True
    End Sub

    Private Function Checked(ByVal box As GroupBox) As String
        For Each c As Control In box.Controls
            If TypeOf c Is RadioButton AndAlso CType(c, RadioButton).Checked Then Return c.Tag
        Next
        Return ""
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Formjiangebanci.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        My.Settings.riqigeshi = Checked(GroupBox1)
        My.Settings.paiban_point = Checked(GroupBox2)
        My.Settings.zongzuobiao = Checked(GroupBox3)
        My.Settings.dingzhi = TextBox1.Text
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
End Class
